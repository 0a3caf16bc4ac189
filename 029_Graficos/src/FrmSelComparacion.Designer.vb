<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelComparacion
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar mediante el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSelComparacion))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.ch_Completo = New System.Windows.Forms.CheckBox()
        Me.PanelDias = New System.Windows.Forms.Panel()
        Me.PanelSecundario = New System.Windows.Forms.Panel()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.txtMesHasta = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblMesHasta = New System.Windows.Forms.Label()
        Me.lblMesDesde = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbanyoHasta = New System.Windows.Forms.ComboBox()
        Me.cbanyoDesde = New System.Windows.Forms.ComboBox()
        Me.cbmesDesde = New System.Windows.Forms.ComboBox()
        Me.cmdBarras = New System.Windows.Forms.Button()
        Me.cmdPuntos = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdMeses = New System.Windows.Forms.Button()
        Me.cmdAnyos = New System.Windows.Forms.Button()
        Me.tmrMovBoton = New System.Windows.Forms.Timer(Me.components)
        Me.frCabecera.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.PanelDias.SuspendLayout()
        Me.PanelSecundario.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.frCabecera.Controls.Add(Me.fr_botones)
        Me.frCabecera.Controls.Add(Me.ImagenTitulo)
        Me.frCabecera.Controls.Add(Me.lblTitulo)
        Me.frCabecera.Controls.Add(Me.frHijo)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(1165, 194)
        Me.frCabecera.TabIndex = 3
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmdSalir)
        Me.fr_botones.Location = New System.Drawing.Point(667, 134)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(152, 46)
        Me.fr_botones.TabIndex = 51
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(32, 5)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(118, 38)
        Me.cmdSalir.TabIndex = 32
        Me.cmdSalir.Text = "&Salir"
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(9, 24)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(148, 144)
        Me.ImagenTitulo.TabIndex = 18
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Verdana", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(189, 65)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(766, 23)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Titulo"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(49, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.frHijo.Controls.Add(Me.ch_Completo)
        Me.frHijo.Controls.Add(Me.PanelDias)
        Me.frHijo.Location = New System.Drawing.Point(846, 9)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(307, 171)
        Me.frHijo.TabIndex = 31
        '
        'ch_Completo
        '
        Me.ch_Completo.AutoSize = True
        Me.ch_Completo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ch_Completo.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ch_Completo.Location = New System.Drawing.Point(5, 138)
        Me.ch_Completo.Name = "ch_Completo"
        Me.ch_Completo.Size = New System.Drawing.Size(296, 29)
        Me.ch_Completo.TabIndex = 50
        Me.ch_Completo.Text = "Detallar Lineas de Facturas"
        Me.ch_Completo.UseVisualStyleBackColor = False
        Me.ch_Completo.Visible = False
        '
        'PanelDias
        '
        Me.PanelDias.Controls.Add(Me.PanelSecundario)
        Me.PanelDias.Controls.Add(Me.Label1)
        Me.PanelDias.Controls.Add(Me.cmdMeses)
        Me.PanelDias.Controls.Add(Me.cmdAnyos)
        Me.PanelDias.Location = New System.Drawing.Point(5, 7)
        Me.PanelDias.Name = "PanelDias"
        Me.PanelDias.Size = New System.Drawing.Size(296, 127)
        Me.PanelDias.TabIndex = 53
        '
        'PanelSecundario
        '
        Me.PanelSecundario.Controls.Add(Me.cmdAceptar)
        Me.PanelSecundario.Controls.Add(Me.txtMesHasta)
        Me.PanelSecundario.Controls.Add(Me.Label6)
        Me.PanelSecundario.Controls.Add(Me.lblMesHasta)
        Me.PanelSecundario.Controls.Add(Me.lblMesDesde)
        Me.PanelSecundario.Controls.Add(Me.Label3)
        Me.PanelSecundario.Controls.Add(Me.Label2)
        Me.PanelSecundario.Controls.Add(Me.cbanyoHasta)
        Me.PanelSecundario.Controls.Add(Me.cbanyoDesde)
        Me.PanelSecundario.Controls.Add(Me.cbmesDesde)
        Me.PanelSecundario.Controls.Add(Me.cmdBarras)
        Me.PanelSecundario.Controls.Add(Me.cmdPuntos)
        Me.PanelSecundario.Location = New System.Drawing.Point(0, 25)
        Me.PanelSecundario.Name = "PanelSecundario"
        Me.PanelSecundario.Size = New System.Drawing.Size(293, 96)
        Me.PanelSecundario.TabIndex = 54
        Me.PanelSecundario.Visible = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(48, 1)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(202, 30)
        Me.cmdAceptar.TabIndex = 32
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.UseVisualStyleBackColor = False
        Me.cmdAceptar.Visible = False
        '
        'txtMesHasta
        '
        Me.txtMesHasta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMesHasta.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMesHasta.Location = New System.Drawing.Point(155, 63)
        Me.txtMesHasta.Name = "txtMesHasta"
        Me.txtMesHasta.ReadOnly = True
        Me.txtMesHasta.Size = New System.Drawing.Size(100, 13)
        Me.txtMesHasta.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(254, 17)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "(Si no elige mes, se comparara todo el año)"
        '
        'lblMesHasta
        '
        Me.lblMesHasta.AutoSize = True
        Me.lblMesHasta.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesHasta.Location = New System.Drawing.Point(114, 60)
        Me.lblMesHasta.Name = "lblMesHasta"
        Me.lblMesHasta.Size = New System.Drawing.Size(37, 16)
        Me.lblMesHasta.TabIndex = 30
        Me.lblMesHasta.Text = "Hasta"
        '
        'lblMesDesde
        '
        Me.lblMesDesde.AutoSize = True
        Me.lblMesDesde.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesDesde.Location = New System.Drawing.Point(4, 60)
        Me.lblMesDesde.Name = "lblMesDesde"
        Me.lblMesDesde.Size = New System.Drawing.Size(42, 16)
        Me.lblMesDesde.TabIndex = 29
        Me.lblMesDesde.Text = "Desde"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(114, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 16)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Hasta"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 17)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Desde"
        '
        'cbanyoHasta
        '
        Me.cbanyoHasta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbanyoHasta.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbanyoHasta.FormattingEnabled = True
        Me.cbanyoHasta.Location = New System.Drawing.Point(155, 28)
        Me.cbanyoHasta.Name = "cbanyoHasta"
        Me.cbanyoHasta.Size = New System.Drawing.Size(100, 24)
        Me.cbanyoHasta.TabIndex = 26
        '
        'cbanyoDesde
        '
        Me.cbanyoDesde.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbanyoDesde.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbanyoDesde.FormattingEnabled = True
        Me.cbanyoDesde.Location = New System.Drawing.Point(47, 28)
        Me.cbanyoDesde.Name = "cbanyoDesde"
        Me.cbanyoDesde.Size = New System.Drawing.Size(62, 24)
        Me.cbanyoDesde.TabIndex = 24
        '
        'cbmesDesde
        '
        Me.cbmesDesde.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbmesDesde.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbmesDesde.FormattingEnabled = True
        Me.cbmesDesde.Location = New System.Drawing.Point(47, 55)
        Me.cbmesDesde.Name = "cbmesDesde"
        Me.cbmesDesde.Size = New System.Drawing.Size(62, 24)
        Me.cbmesDesde.TabIndex = 28
        '
        'cmdBarras
        '
        Me.cmdBarras.BackColor = System.Drawing.Color.White
        Me.cmdBarras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBarras.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdBarras.Image = CType(resources.GetObject("cmdBarras.Image"), System.Drawing.Image)
        Me.cmdBarras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBarras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBarras.Location = New System.Drawing.Point(250, 1)
        Me.cmdBarras.Name = "cmdBarras"
        Me.cmdBarras.Size = New System.Drawing.Size(43, 30)
        Me.cmdBarras.TabIndex = 52
        Me.cmdBarras.Text = "Barras"
        Me.cmdBarras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBarras.UseVisualStyleBackColor = False
        '
        'cmdPuntos
        '
        Me.cmdPuntos.BackColor = System.Drawing.Color.White
        Me.cmdPuntos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPuntos.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdPuntos.Image = CType(resources.GetObject("cmdPuntos.Image"), System.Drawing.Image)
        Me.cmdPuntos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPuntos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPuntos.Location = New System.Drawing.Point(0, 1)
        Me.cmdPuntos.Name = "cmdPuntos"
        Me.cmdPuntos.Size = New System.Drawing.Size(43, 30)
        Me.cmdPuntos.TabIndex = 51
        Me.cmdPuntos.Text = "Gráfico"
        Me.cmdPuntos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPuntos.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(7, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(286, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Comparar por"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdMeses
        '
        Me.cmdMeses.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdMeses.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMeses.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMeses.Image = CType(resources.GetObject("cmdMeses.Image"), System.Drawing.Image)
        Me.cmdMeses.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMeses.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMeses.Location = New System.Drawing.Point(0, 50)
        Me.cmdMeses.Name = "cmdMeses"
        Me.cmdMeses.Size = New System.Drawing.Size(293, 39)
        Me.cmdMeses.TabIndex = 52
        Me.cmdMeses.Text = "Por &Meses"
        Me.cmdMeses.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMeses.UseVisualStyleBackColor = False
        '
        'cmdAnyos
        '
        Me.cmdAnyos.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdAnyos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAnyos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnyos.Image = CType(resources.GetObject("cmdAnyos.Image"), System.Drawing.Image)
        Me.cmdAnyos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAnyos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAnyos.Location = New System.Drawing.Point(0, 1)
        Me.cmdAnyos.Name = "cmdAnyos"
        Me.cmdAnyos.Size = New System.Drawing.Size(293, 44)
        Me.cmdAnyos.TabIndex = 51
        Me.cmdAnyos.Text = "Por &Años"
        Me.cmdAnyos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnyos.UseVisualStyleBackColor = False
        '
        'tmrMovBoton
        '
        Me.tmrMovBoton.Interval = 10
        '
        'FrmSelComparacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1165, 888)
        Me.Controls.Add(Me.frCabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1183, 935)
        Me.Name = "FrmSelComparacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comparar por"
        Me.frCabecera.ResumeLayout(False)
        Me.frCabecera.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        Me.PanelDias.ResumeLayout(False)
        Me.PanelSecundario.ResumeLayout(False)
        Me.PanelSecundario.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents ch_Completo As System.Windows.Forms.CheckBox
    Friend WithEvents PanelDias As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdPuntos As System.Windows.Forms.Button
    Friend WithEvents cmdMeses As System.Windows.Forms.Button
    Friend WithEvents cmdAnyos As System.Windows.Forms.Button
    Friend WithEvents cmdBarras As System.Windows.Forms.Button
    Friend WithEvents PanelSecundario As System.Windows.Forms.Panel
    Friend WithEvents lblMesHasta As System.Windows.Forms.Label
    Friend WithEvents lblMesDesde As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbanyoHasta As System.Windows.Forms.ComboBox
    Friend WithEvents cbanyoDesde As System.Windows.Forms.ComboBox
    Friend WithEvents cbmesDesde As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tmrMovBoton As System.Windows.Forms.Timer
    Friend WithEvents txtMesHasta As System.Windows.Forms.TextBox
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
End Class
