<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMenuAyuda
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenuAyuda))
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.cmdManual = New System.Windows.Forms.Button()
        Me.cmdWhatsapp = New System.Windows.Forms.Button()
        Me.cmdFormulario = New System.Windows.Forms.Button()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.frHijo.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.frCabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.frHijo.Controls.Add(Me.cmdManual)
        Me.frHijo.Controls.Add(Me.cmdWhatsapp)
        Me.frHijo.Controls.Add(Me.cmdFormulario)
        Me.frHijo.Controls.Add(Me.cmdOnline)
        Me.frHijo.Location = New System.Drawing.Point(1, 85)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1032, 538)
        Me.frHijo.TabIndex = 22
        '
        'cmdManual
        '
        Me.cmdManual.BackColor = System.Drawing.Color.White
        Me.cmdManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdManual.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdManual.Image = CType(resources.GetObject("cmdManual.Image"), System.Drawing.Image)
        Me.cmdManual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdManual.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdManual.Location = New System.Drawing.Point(293, 114)
        Me.cmdManual.Name = "cmdManual"
        Me.cmdManual.Size = New System.Drawing.Size(441, 56)
        Me.cmdManual.TabIndex = 28
        Me.cmdManual.Text = "Manual de Usuario"
        Me.cmdManual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdManual.UseVisualStyleBackColor = False
        '
        'cmdWhatsapp
        '
        Me.cmdWhatsapp.BackColor = System.Drawing.Color.White
        Me.cmdWhatsapp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdWhatsapp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWhatsapp.Image = CType(resources.GetObject("cmdWhatsapp.Image"), System.Drawing.Image)
        Me.cmdWhatsapp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdWhatsapp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdWhatsapp.Location = New System.Drawing.Point(293, 320)
        Me.cmdWhatsapp.Name = "cmdWhatsapp"
        Me.cmdWhatsapp.Size = New System.Drawing.Size(441, 56)
        Me.cmdWhatsapp.TabIndex = 25
        Me.cmdWhatsapp.Text = "Whatsapp"
        Me.cmdWhatsapp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdWhatsapp.UseVisualStyleBackColor = False
        '
        'cmdFormulario
        '
        Me.cmdFormulario.BackColor = System.Drawing.Color.White
        Me.cmdFormulario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFormulario.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFormulario.Image = CType(resources.GetObject("cmdFormulario.Image"), System.Drawing.Image)
        Me.cmdFormulario.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFormulario.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFormulario.Location = New System.Drawing.Point(293, 248)
        Me.cmdFormulario.Name = "cmdFormulario"
        Me.cmdFormulario.Size = New System.Drawing.Size(441, 56)
        Me.cmdFormulario.TabIndex = 23
        Me.cmdFormulario.Text = "Formulario Web"
        Me.cmdFormulario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFormulario.UseVisualStyleBackColor = False
        '
        'cmdOnline
        '
        Me.cmdOnline.BackColor = System.Drawing.Color.White
        Me.cmdOnline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOnline.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOnline.Image = CType(resources.GetObject("cmdOnline.Image"), System.Drawing.Image)
        Me.cmdOnline.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOnline.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOnline.Location = New System.Drawing.Point(293, 181)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(441, 56)
        Me.cmdOnline.TabIndex = 22
        Me.cmdOnline.Text = "Ayuda Online"
        Me.cmdOnline.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOnline.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(1, 624)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1032, 109)
        Me.fr_botones.TabIndex = 23
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(262, 19)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(500, 60)
        Me.cmd_Salir.TabIndex = 134
        Me.cmd_Salir.Text = "Atrás"
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 24.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(3, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(1002, 38)
        Me.lblTitulo.TabIndex = 14
        Me.lblTitulo.Text = "Elige el Tipo de Ayuda"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frCabecera
        '
        Me.frCabecera.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.frCabecera.Controls.Add(Me.lblTitulo)
        Me.frCabecera.Location = New System.Drawing.Point(1, 1)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(1032, 83)
        Me.frCabecera.TabIndex = 21
        '
        'frmMenuAyuda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.frHijo)
        Me.Controls.Add(Me.fr_botones)
        Me.Controls.Add(Me.frCabecera)
        Me.Name = "frmMenuAyuda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmMenuAyuda"
        Me.frHijo.ResumeLayout(False)
        Me.fr_botones.ResumeLayout(False)
        Me.frCabecera.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frHijo As Panel
    Friend WithEvents cmdFormulario As Button
    Friend WithEvents cmdOnline As Button
    Friend WithEvents fr_botones As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frCabecera As Panel
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents cmdWhatsapp As Button
    Friend WithEvents cmdManual As Button
End Class
