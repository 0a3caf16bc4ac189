<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Button10 = New System.Windows.Forms.Button()
    Me.Button11 = New System.Windows.Forms.Button()
    Me.cmdNumIntegridad = New System.Windows.Forms.Button()
    Me.cmdIntegridad = New System.Windows.Forms.Button()
    Me.Button8 = New System.Windows.Forms.Button()
    Me.Button9 = New System.Windows.Forms.Button()
    Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
    Me.Button7 = New System.Windows.Forms.Button()
    Me.Button6 = New System.Windows.Forms.Button()
    Me.Button5 = New System.Windows.Forms.Button()
    Me.Button4 = New System.Windows.Forms.Button()
    Me.Button3 = New System.Windows.Forms.Button()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.cmdInstalarMotor = New System.Windows.Forms.Button()
    Me.cmdComprobarEscala = New System.Windows.Forms.Button()
    Me.cmdRecuperarBD = New System.Windows.Forms.Button()
    Me.cmdInstalarReport = New System.Windows.Forms.Button()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.cmd_Salir = New System.Windows.Forms.Button()
    Me.Panel5 = New System.Windows.Forms.Panel()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.pgbEliminando = New System.Windows.Forms.ProgressBar()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnLimpiarTemporales = New System.Windows.Forms.Button()
    Me.btnCompactar = New System.Windows.Forms.Button()
    Me.lblDinDep = New System.Windows.Forms.Button()
    Me.btnDindep = New System.Windows.Forms.Button()
    Me.Panel1.SuspendLayout()
    Me.Panel5.SuspendLayout()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.SystemColors.Control
    Me.Panel1.Controls.Add(Me.lblDinDep)
    Me.Panel1.Controls.Add(Me.btnDindep)
    Me.Panel1.Controls.Add(Me.Button10)
    Me.Panel1.Controls.Add(Me.Button11)
    Me.Panel1.Controls.Add(Me.cmdNumIntegridad)
    Me.Panel1.Controls.Add(Me.cmdIntegridad)
    Me.Panel1.Controls.Add(Me.Button8)
    Me.Panel1.Controls.Add(Me.Button9)
    Me.Panel1.Controls.Add(Me.BotonAyuda1)
    Me.Panel1.Controls.Add(Me.Button7)
    Me.Panel1.Controls.Add(Me.Button6)
    Me.Panel1.Controls.Add(Me.Button5)
    Me.Panel1.Controls.Add(Me.Button4)
    Me.Panel1.Controls.Add(Me.Button3)
    Me.Panel1.Controls.Add(Me.Button2)
    Me.Panel1.Controls.Add(Me.cmdInstalarMotor)
    Me.Panel1.Controls.Add(Me.cmdComprobarEscala)
    Me.Panel1.Controls.Add(Me.cmdRecuperarBD)
    Me.Panel1.Controls.Add(Me.cmdInstalarReport)
    Me.Panel1.Controls.Add(Me.Button1)
    Me.Panel1.Controls.Add(Me.cmd_Salir)
    Me.Panel1.Controls.Add(Me.Panel5)
    Me.Panel1.Controls.Add(Me.Label1)
    Me.Panel1.Controls.Add(Me.btnLimpiarTemporales)
    Me.Panel1.Controls.Add(Me.btnCompactar)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(1008, 729)
    Me.Panel1.TabIndex = 2
    '
    'Button10
    '
    Me.Button10.BackColor = System.Drawing.Color.White
    Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button10.Location = New System.Drawing.Point(525, 76)
    Me.Button10.Name = "Button10"
    Me.Button10.Size = New System.Drawing.Size(60, 53)
    Me.Button10.TabIndex = 70
    Me.Button10.Text = "Nº"
    Me.Button10.UseVisualStyleBackColor = False
    Me.Button10.Visible = False
    '
    'Button11
    '
    Me.Button11.BackColor = System.Drawing.Color.White
    Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button11.Location = New System.Drawing.Point(584, 76)
    Me.Button11.Name = "Button11"
    Me.Button11.Size = New System.Drawing.Size(391, 53)
    Me.Button11.TabIndex = 69
    Me.Button11.Text = "Comprobar integridad nº de venta"
    Me.Button11.UseVisualStyleBackColor = False
    Me.Button11.Visible = False
    '
    'cmdNumIntegridad
    '
    Me.cmdNumIntegridad.BackColor = System.Drawing.Color.White
    Me.cmdNumIntegridad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdNumIntegridad.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdNumIntegridad.Location = New System.Drawing.Point(42, 589)
    Me.cmdNumIntegridad.Name = "cmdNumIntegridad"
    Me.cmdNumIntegridad.Size = New System.Drawing.Size(60, 53)
    Me.cmdNumIntegridad.TabIndex = 68
    Me.cmdNumIntegridad.Text = "Nº"
    Me.cmdNumIntegridad.UseVisualStyleBackColor = False
    Me.cmdNumIntegridad.Visible = False
    '
    'cmdIntegridad
    '
    Me.cmdIntegridad.BackColor = System.Drawing.Color.White
    Me.cmdIntegridad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdIntegridad.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdIntegridad.Location = New System.Drawing.Point(101, 589)
    Me.cmdIntegridad.Name = "cmdIntegridad"
    Me.cmdIntegridad.Size = New System.Drawing.Size(391, 53)
    Me.cmdIntegridad.TabIndex = 67
    Me.cmdIntegridad.Text = "Comprobar integridad Bases Imponibles"
    Me.cmdIntegridad.UseVisualStyleBackColor = False
    Me.cmdIntegridad.Visible = False
    '
    'Button8
    '
    Me.Button8.BackColor = System.Drawing.Color.White
    Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button8.Location = New System.Drawing.Point(42, 518)
    Me.Button8.Name = "Button8"
    Me.Button8.Size = New System.Drawing.Size(60, 53)
    Me.Button8.TabIndex = 66
    Me.Button8.Text = "Nº"
    Me.Button8.UseVisualStyleBackColor = False
    '
    'Button9
    '
    Me.Button9.BackColor = System.Drawing.Color.White
    Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button9.Location = New System.Drawing.Point(101, 518)
    Me.Button9.Name = "Button9"
    Me.Button9.Size = New System.Drawing.Size(391, 53)
    Me.Button9.TabIndex = 65
    Me.Button9.Text = "Comprobar integridad  Abonos TPV"
    Me.Button9.UseVisualStyleBackColor = False
    '
    'BotonAyuda1
    '
    Me.BotonAyuda1.Location = New System.Drawing.Point(20, 645)
    Me.BotonAyuda1.Name = "BotonAyuda1"
    Me.BotonAyuda1.Size = New System.Drawing.Size(129, 60)
    Me.BotonAyuda1.TabIndex = 64
    Me.BotonAyuda1.WebAyuda = "http://www.cymefen.com/Soporte/Soporte_demo/43"
    '
    'Button7
    '
    Me.Button7.BackColor = System.Drawing.Color.White
    Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button7.Location = New System.Drawing.Point(42, 445)
    Me.Button7.Name = "Button7"
    Me.Button7.Size = New System.Drawing.Size(60, 53)
    Me.Button7.TabIndex = 63
    Me.Button7.Text = "Nº"
    Me.Button7.UseVisualStyleBackColor = False
    '
    'Button6
    '
    Me.Button6.BackColor = System.Drawing.Color.White
    Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button6.Location = New System.Drawing.Point(42, 371)
    Me.Button6.Name = "Button6"
    Me.Button6.Size = New System.Drawing.Size(60, 53)
    Me.Button6.TabIndex = 62
    Me.Button6.Text = "Nº"
    Me.Button6.UseVisualStyleBackColor = False
    '
    'Button5
    '
    Me.Button5.BackColor = System.Drawing.Color.White
    Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button5.Location = New System.Drawing.Point(42, 297)
    Me.Button5.Name = "Button5"
    Me.Button5.Size = New System.Drawing.Size(60, 53)
    Me.Button5.TabIndex = 61
    Me.Button5.Text = "Nº"
    Me.Button5.UseVisualStyleBackColor = False
    '
    'Button4
    '
    Me.Button4.BackColor = System.Drawing.Color.White
    Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button4.Location = New System.Drawing.Point(42, 223)
    Me.Button4.Name = "Button4"
    Me.Button4.Size = New System.Drawing.Size(60, 53)
    Me.Button4.TabIndex = 60
    Me.Button4.Text = "Nº"
    Me.Button4.UseVisualStyleBackColor = False
    '
    'Button3
    '
    Me.Button3.BackColor = System.Drawing.Color.White
    Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button3.Location = New System.Drawing.Point(42, 150)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(60, 53)
    Me.Button3.TabIndex = 59
    Me.Button3.Text = "Nº"
    Me.Button3.UseVisualStyleBackColor = False
    '
    'Button2
    '
    Me.Button2.BackColor = System.Drawing.Color.White
    Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button2.Location = New System.Drawing.Point(42, 76)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(60, 53)
    Me.Button2.TabIndex = 58
    Me.Button2.Text = "Nº"
    Me.Button2.UseVisualStyleBackColor = False
    '
    'cmdInstalarMotor
    '
    Me.cmdInstalarMotor.BackColor = System.Drawing.Color.White
    Me.cmdInstalarMotor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdInstalarMotor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdInstalarMotor.Location = New System.Drawing.Point(101, 371)
    Me.cmdInstalarMotor.Name = "cmdInstalarMotor"
    Me.cmdInstalarMotor.Size = New System.Drawing.Size(391, 53)
    Me.cmdInstalarMotor.TabIndex = 57
    Me.cmdInstalarMotor.Text = "Instalar el motor de base de datos "
    Me.cmdInstalarMotor.UseVisualStyleBackColor = False
    '
    'cmdComprobarEscala
    '
    Me.cmdComprobarEscala.BackColor = System.Drawing.Color.White
    Me.cmdComprobarEscala.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdComprobarEscala.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdComprobarEscala.Location = New System.Drawing.Point(101, 445)
    Me.cmdComprobarEscala.Name = "cmdComprobarEscala"
    Me.cmdComprobarEscala.Size = New System.Drawing.Size(391, 53)
    Me.cmdComprobarEscala.TabIndex = 56
    Me.cmdComprobarEscala.Text = "Comprobar escala BBDD"
    Me.cmdComprobarEscala.UseVisualStyleBackColor = False
    '
    'cmdRecuperarBD
    '
    Me.cmdRecuperarBD.BackColor = System.Drawing.Color.White
    Me.cmdRecuperarBD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdRecuperarBD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdRecuperarBD.Location = New System.Drawing.Point(101, 223)
    Me.cmdRecuperarBD.Name = "cmdRecuperarBD"
    Me.cmdRecuperarBD.Size = New System.Drawing.Size(391, 53)
    Me.cmdRecuperarBD.TabIndex = 55
    Me.cmdRecuperarBD.Text = "Recuperar Base de datos"
    Me.cmdRecuperarBD.UseVisualStyleBackColor = False
    '
    'cmdInstalarReport
    '
    Me.cmdInstalarReport.BackColor = System.Drawing.Color.White
    Me.cmdInstalarReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdInstalarReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdInstalarReport.Location = New System.Drawing.Point(101, 297)
    Me.cmdInstalarReport.Name = "cmdInstalarReport"
    Me.cmdInstalarReport.Size = New System.Drawing.Size(391, 53)
    Me.cmdInstalarReport.TabIndex = 54
    Me.cmdInstalarReport.Text = "Instalar el visor de informes (report viwer)"
    Me.cmdInstalarReport.UseVisualStyleBackColor = False
    '
    'Button1
    '
    Me.Button1.BackColor = System.Drawing.Color.White
    Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button1.Font = New System.Drawing.Font("Arial", 9.75!)
    Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
    Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Button1.Location = New System.Drawing.Point(20, 666)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(104, 60)
    Me.Button1.TabIndex = 53
    Me.Button1.Text = "&Ayuda"
    Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.Button1.UseVisualStyleBackColor = False
    Me.Button1.Visible = False
    '
    'cmd_Salir
    '
    Me.cmd_Salir.BackColor = System.Drawing.Color.White
    Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 9.75!)
    Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
    Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.cmd_Salir.Location = New System.Drawing.Point(858, 645)
    Me.cmd_Salir.Name = "cmd_Salir"
    Me.cmd_Salir.Size = New System.Drawing.Size(129, 60)
    Me.cmd_Salir.TabIndex = 52
    Me.cmd_Salir.Text = "&Cerrar"
    Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.cmd_Salir.UseVisualStyleBackColor = False
    '
    'Panel5
    '
    Me.Panel5.Controls.Add(Me.Label3)
    Me.Panel5.Controls.Add(Me.pgbEliminando)
    Me.Panel5.Location = New System.Drawing.Point(156, 643)
    Me.Panel5.Name = "Panel5"
    Me.Panel5.Size = New System.Drawing.Size(696, 83)
    Me.Panel5.TabIndex = 51
    Me.Panel5.Visible = False
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(18, 10)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(670, 50)
    Me.Label3.TabIndex = 49
    Me.Label3.Text = "Limpiando temporal..."
    '
    'pgbEliminando
    '
    Me.pgbEliminando.Location = New System.Drawing.Point(19, 65)
    Me.pgbEliminando.Name = "pgbEliminando"
    Me.pgbEliminando.Size = New System.Drawing.Size(669, 11)
    Me.pgbEliminando.TabIndex = 48
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(301, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(391, 37)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "&Opciones"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btnLimpiarTemporales
    '
    Me.btnLimpiarTemporales.BackColor = System.Drawing.Color.White
    Me.btnLimpiarTemporales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnLimpiarTemporales.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnLimpiarTemporales.Location = New System.Drawing.Point(101, 76)
    Me.btnLimpiarTemporales.Name = "btnLimpiarTemporales"
    Me.btnLimpiarTemporales.Size = New System.Drawing.Size(391, 53)
    Me.btnLimpiarTemporales.TabIndex = 1
    Me.btnLimpiarTemporales.Text = "Limpiar Temporales"
    Me.btnLimpiarTemporales.UseVisualStyleBackColor = False
    '
    'btnCompactar
    '
    Me.btnCompactar.BackColor = System.Drawing.Color.White
    Me.btnCompactar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCompactar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCompactar.Location = New System.Drawing.Point(101, 150)
    Me.btnCompactar.Name = "btnCompactar"
    Me.btnCompactar.Size = New System.Drawing.Size(391, 53)
    Me.btnCompactar.TabIndex = 0
    Me.btnCompactar.Text = "Compactar Base de datos"
    Me.btnCompactar.UseVisualStyleBackColor = False
    '
    'lblDinDep
    '
    Me.lblDinDep.BackColor = System.Drawing.Color.White
    Me.lblDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblDinDep.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDinDep.Location = New System.Drawing.Point(525, 589)
    Me.lblDinDep.Name = "lblDinDep"
    Me.lblDinDep.Size = New System.Drawing.Size(60, 53)
    Me.lblDinDep.TabIndex = 72
    Me.lblDinDep.Text = "€"
    Me.lblDinDep.UseVisualStyleBackColor = False
    Me.lblDinDep.Visible = False
    '
    'btnDindep
    '
    Me.btnDindep.BackColor = System.Drawing.Color.White
    Me.btnDindep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnDindep.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDindep.Location = New System.Drawing.Point(584, 589)
    Me.btnDindep.Name = "btnDindep"
    Me.btnDindep.Size = New System.Drawing.Size(391, 53)
    Me.btnDindep.TabIndex = 71
    Me.btnDindep.Text = "Comprobar integridad Abonos de reserva de saldo"
    Me.btnDindep.UseVisualStyleBackColor = False
    Me.btnDindep.Visible = False
    '
    'Form1
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1008, 729)
    Me.Controls.Add(Me.Panel1)
    Me.Name = "Form1"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Otros"
    Me.Panel1.ResumeLayout(False)
    Me.Panel5.ResumeLayout(False)
    Me.ResumeLayout(False)

End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnCompactar As Button
    Friend WithEvents btnLimpiarTemporales As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents pgbEliminando As ProgressBar
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdInstalarMotor As Button
    Friend WithEvents cmdComprobarEscala As Button
    Friend WithEvents cmdRecuperarBD As Button
    Friend WithEvents cmdInstalarReport As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents cmdNumIntegridad As Button
    Friend WithEvents cmdIntegridad As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents lblDinDep As Button
    Friend WithEvents btnDindep As Button
End Class
