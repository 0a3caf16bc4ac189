<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpciones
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpciones))
        Me.tmrIdiomasNet = New System.Windows.Forms.Timer(Me.components)
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.LineaHorizontal1 = New LineaHorizontal.LineaHorizontal()
        Me.lblInfoNoDatos = New System.Windows.Forms.Label()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Lb_titulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LineaHorizontal2 = New LineaHorizontal.LineaHorizontal()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdEmpleados = New System.Windows.Forms.Button()
        Me.cmdContables = New System.Windows.Forms.Button()
        Me.cmdGenerales = New System.Windows.Forms.Button()
        Me.cmdEstadisticas = New System.Windows.Forms.Button()
        Me.cmdFolio = New System.Windows.Forms.Button()
        Me.cmdTicket = New System.Windows.Forms.Button()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.fr_botones.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrIdiomasNet
        '
        Me.tmrIdiomasNet.Interval = 5000
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.LineaHorizontal1)
        Me.fr_botones.Controls.Add(Me.lblInfoNoDatos)
        Me.fr_botones.Controls.Add(Me.bt_salir)
        Me.fr_botones.Controls.Add(Me.PictureBox4)
        Me.fr_botones.Controls.Add(Me.Lb_titulo)
        Me.fr_botones.Controls.Add(Me.Panel3)
        Me.fr_botones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.fr_botones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fr_botones.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.fr_botones.Location = New System.Drawing.Point(0, 0)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1008, 729)
        Me.fr_botones.TabIndex = 55
        '
        'LineaHorizontal1
        '
        Me.LineaHorizontal1.BackColor = System.Drawing.Color.Transparent
        Me.LineaHorizontal1.ColorLinea = System.Drawing.Color.WhiteSmoke
        Me.LineaHorizontal1.Location = New System.Drawing.Point(0, 70)
        Me.LineaHorizontal1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.LineaHorizontal1.Name = "LineaHorizontal1"
        Me.LineaHorizontal1.Size = New System.Drawing.Size(1024, 1)
        Me.LineaHorizontal1.TabIndex = 41
        '
        'lblInfoNoDatos
        '
        Me.lblInfoNoDatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoNoDatos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoNoDatos.Location = New System.Drawing.Point(58, 658)
        Me.lblInfoNoDatos.Name = "lblInfoNoDatos"
        Me.lblInfoNoDatos.Size = New System.Drawing.Size(812, 58)
        Me.lblInfoNoDatos.TabIndex = 40
        Me.lblInfoNoDatos.Text = "No hay datos para ser mostrados"
        Me.lblInfoNoDatos.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInfoNoDatos.Visible = False
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bt_salir.Location = New System.Drawing.Point(877, 660)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(118, 60)
        Me.bt_salir.TabIndex = 33
        Me.bt_salir.Text = "Salir"
        Me.bt_salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox4.Location = New System.Drawing.Point(12, 17)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(53, 47)
        Me.PictureBox4.TabIndex = 24
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Tag = "#"
        '
        'Lb_titulo
        '
        Me.Lb_titulo.AutoSize = True
        Me.Lb_titulo.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_titulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lb_titulo.Location = New System.Drawing.Point(64, 21)
        Me.Lb_titulo.Name = "Lb_titulo"
        Me.Lb_titulo.Size = New System.Drawing.Size(124, 29)
        Me.Lb_titulo.TabIndex = 22
        Me.Lb_titulo.Text = "Listados"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.LineaHorizontal2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Location = New System.Drawing.Point(0, 71)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1007, 582)
        Me.Panel3.TabIndex = 0
        '
        'LineaHorizontal2
        '
        Me.LineaHorizontal2.BackColor = System.Drawing.Color.Transparent
        Me.LineaHorizontal2.ColorLinea = System.Drawing.Color.WhiteSmoke
        Me.LineaHorizontal2.Location = New System.Drawing.Point(1, 71)
        Me.LineaHorizontal2.Margin = New System.Windows.Forms.Padding(11, 6, 11, 6)
        Me.LineaHorizontal2.Name = "LineaHorizontal2"
        Me.LineaHorizontal2.Size = New System.Drawing.Size(1007, 1)
        Me.LineaHorizontal2.TabIndex = 112
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmdEmpleados)
        Me.GroupBox1.Controls.Add(Me.cmdContables)
        Me.GroupBox1.Controls.Add(Me.cmdGenerales)
        Me.GroupBox1.Controls.Add(Me.cmdEstadisticas)
        Me.GroupBox1.Controls.Add(Me.cmdFolio)
        Me.GroupBox1.Controls.Add(Me.cmdTicket)
        Me.GroupBox1.Location = New System.Drawing.Point(156, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(704, 500)
        Me.GroupBox1.TabIndex = 111
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(3, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(698, 16)
        Me.Label3.TabIndex = 177
        Me.Label3.Text = "Listados / Informes / Estadísticas / Otros"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdEmpleados
        '
        Me.cmdEmpleados.BackColor = System.Drawing.Color.Lime
        Me.cmdEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpleados.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpleados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEmpleados.Location = New System.Drawing.Point(164, 274)
        Me.cmdEmpleados.Name = "cmdEmpleados"
        Me.cmdEmpleados.Size = New System.Drawing.Size(400, 50)
        Me.cmdEmpleados.TabIndex = 33
        Me.cmdEmpleados.Text = "Listados gestión y control de empleados"
        Me.cmdEmpleados.UseVisualStyleBackColor = False
        '
        'cmdContables
        '
        Me.cmdContables.BackColor = System.Drawing.Color.Lime
        Me.cmdContables.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdContables.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContables.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdContables.Location = New System.Drawing.Point(164, 337)
        Me.cmdContables.Name = "cmdContables"
        Me.cmdContables.Size = New System.Drawing.Size(400, 50)
        Me.cmdContables.TabIndex = 42
        Me.cmdContables.Text = "Listados gestión contable financiero"
        Me.cmdContables.UseVisualStyleBackColor = False
        '
        'cmdGenerales
        '
        Me.cmdGenerales.BackColor = System.Drawing.Color.Lime
        Me.cmdGenerales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGenerales.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGenerales.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGenerales.Location = New System.Drawing.Point(164, 400)
        Me.cmdGenerales.Name = "cmdGenerales"
        Me.cmdGenerales.Size = New System.Drawing.Size(400, 50)
        Me.cmdGenerales.TabIndex = 43
        Me.cmdGenerales.Text = "Listados generales y otros"
        Me.cmdGenerales.UseVisualStyleBackColor = False
        '
        'cmdEstadisticas
        '
        Me.cmdEstadisticas.BackColor = System.Drawing.Color.Lime
        Me.cmdEstadisticas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEstadisticas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEstadisticas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEstadisticas.Location = New System.Drawing.Point(164, 211)
        Me.cmdEstadisticas.Name = "cmdEstadisticas"
        Me.cmdEstadisticas.Size = New System.Drawing.Size(400, 50)
        Me.cmdEstadisticas.TabIndex = 44
        Me.cmdEstadisticas.Text = "Listados estadísticas y gráficos"
        Me.cmdEstadisticas.UseVisualStyleBackColor = False
        '
        'cmdFolio
        '
        Me.cmdFolio.BackColor = System.Drawing.Color.Lime
        Me.cmdFolio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFolio.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFolio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFolio.Location = New System.Drawing.Point(164, 148)
        Me.cmdFolio.Name = "cmdFolio"
        Me.cmdFolio.Size = New System.Drawing.Size(400, 50)
        Me.cmdFolio.TabIndex = 45
        Me.cmdFolio.Text = "Listados de ventas formato folio"
        Me.cmdFolio.UseVisualStyleBackColor = False
        '
        'cmdTicket
        '
        Me.cmdTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTicket.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTicket.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTicket.Location = New System.Drawing.Point(164, 85)
        Me.cmdTicket.Name = "cmdTicket"
        Me.cmdTicket.Size = New System.Drawing.Size(400, 50)
        Me.cmdTicket.TabIndex = 93
        Me.cmdTicket.Text = "Listado de ventas formato ticket"
        Me.cmdTicket.UseVisualStyleBackColor = True
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(6, 658)
        Me.BotonAyuda1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(77, 60)
        Me.BotonAyuda1.TabIndex = 42
        Me.BotonAyuda1.WebAyuda = "www.ayuda.example/ayudas/listados.htm"
        '
        'frmOpciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.fr_botones)
        Me.Name = "frmOpciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Opciones"
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrIdiomasNet As Timer
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents fr_botones As Panel
    Friend WithEvents LineaHorizontal1 As LineaHorizontal.LineaHorizontal
    Friend WithEvents lblInfoNoDatos As Label
    Friend WithEvents bt_salir As Button
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Lb_titulo As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdEmpleados As Button
    Friend WithEvents cmdContables As Button
    Friend WithEvents cmdGenerales As Button
    Friend WithEvents cmdEstadisticas As Button
    Friend WithEvents cmdFolio As Button
    Friend WithEvents cmdTicket As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents LineaHorizontal2 As LineaHorizontal.LineaHorizontal
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
End Class
