<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSeleccion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSeleccion))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.PanelDias = New System.Windows.Forms.Panel()
        Me.cmdDiaria = New System.Windows.Forms.Button()
        Me.PanelSecundario = New System.Windows.Forms.Panel()
        Me.cmdEmpleados = New System.Windows.Forms.Button()
        Me.cmdFecha = New System.Windows.Forms.Button()
        Me.dtpDia = New System.Windows.Forms.DateTimePicker()
        Me.lblDia = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.lblMesDesde = New System.Windows.Forms.Label()
        Me.lblanyodesde = New System.Windows.Forms.Label()
        Me.cbanyoDesde = New System.Windows.Forms.ComboBox()
        Me.cbmesDesde = New System.Windows.Forms.ComboBox()
        Me.cmdBarras = New System.Windows.Forms.Button()
        Me.cmdPuntos = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAnual = New System.Windows.Forms.Button()
        Me.cmdMensual = New System.Windows.Forms.Button()
        Me.ch_Completo = New System.Windows.Forms.CheckBox()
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
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(650, 580)
        Me.frCabecera.TabIndex = 14
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmdSalir)
        Me.fr_botones.Location = New System.Drawing.Point(454, 0)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(196, 91)
        Me.fr_botones.TabIndex = 127
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(68, 3)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(122, 77)
        Me.cmdSalir.TabIndex = 125
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(0, -2)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(163, 96)
        Me.ImagenTitulo.TabIndex = 124
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(167, 34)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(48, 31)
        Me.lblTitulo.TabIndex = 122
        Me.lblTitulo.Text = "Tit"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.frHijo.Controls.Add(Me.PanelDias)
        Me.frHijo.Controls.Add(Me.ch_Completo)
        Me.frHijo.Location = New System.Drawing.Point(0, 97)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(650, 480)
        Me.frHijo.TabIndex = 16
        '
        'PanelDias
        '
        Me.PanelDias.Controls.Add(Me.cmdDiaria)
        Me.PanelDias.Controls.Add(Me.PanelSecundario)
        Me.PanelDias.Controls.Add(Me.Label1)
        Me.PanelDias.Controls.Add(Me.cmdAnual)
        Me.PanelDias.Controls.Add(Me.cmdMensual)
        Me.PanelDias.Location = New System.Drawing.Point(3, 0)
        Me.PanelDias.Name = "PanelDias"
        Me.PanelDias.Size = New System.Drawing.Size(630, 480)
        Me.PanelDias.TabIndex = 54
        '
        'cmdDiaria
        '
        Me.cmdDiaria.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.cmdDiaria.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDiaria.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdDiaria.Image = CType(resources.GetObject("cmdDiaria.Image"), System.Drawing.Image)
        Me.cmdDiaria.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDiaria.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDiaria.Location = New System.Drawing.Point(130, 17)
        Me.cmdDiaria.Name = "cmdDiaria"
        Me.cmdDiaria.Size = New System.Drawing.Size(374, 77)
        Me.cmdDiaria.TabIndex = 127
        Me.cmdDiaria.Text = "Diaria"
        Me.cmdDiaria.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDiaria.UseVisualStyleBackColor = False
        Me.cmdDiaria.Visible = False
        '
        'PanelSecundario
        '
        Me.PanelSecundario.Controls.Add(Me.cmdEmpleados)
        Me.PanelSecundario.Controls.Add(Me.cmdFecha)
        Me.PanelSecundario.Controls.Add(Me.dtpDia)
        Me.PanelSecundario.Controls.Add(Me.lblDia)
        Me.PanelSecundario.Controls.Add(Me.cmdAceptar)
        Me.PanelSecundario.Controls.Add(Me.lblMesDesde)
        Me.PanelSecundario.Controls.Add(Me.lblanyodesde)
        Me.PanelSecundario.Controls.Add(Me.cbanyoDesde)
        Me.PanelSecundario.Controls.Add(Me.cbmesDesde)
        Me.PanelSecundario.Controls.Add(Me.cmdBarras)
        Me.PanelSecundario.Controls.Add(Me.cmdPuntos)
        Me.PanelSecundario.Location = New System.Drawing.Point(39, 100)
        Me.PanelSecundario.Name = "PanelSecundario"
        Me.PanelSecundario.Size = New System.Drawing.Size(552, 233)
        Me.PanelSecundario.TabIndex = 55
        Me.PanelSecundario.Visible = False
        '
        'cmdEmpleados
        '
        Me.cmdEmpleados.BackColor = System.Drawing.Color.White
        Me.cmdEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpleados.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.cmdEmpleados.Image = CType(resources.GetObject("cmdEmpleados.Image"), System.Drawing.Image)
        Me.cmdEmpleados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEmpleados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEmpleados.Location = New System.Drawing.Point(320, 61)
        Me.cmdEmpleados.Name = "cmdEmpleados"
        Me.cmdEmpleados.Size = New System.Drawing.Size(222, 108)
        Me.cmdEmpleados.TabIndex = 137
        Me.cmdEmpleados.Text = "Empleados"
        Me.cmdEmpleados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEmpleados.UseVisualStyleBackColor = False
        Me.cmdEmpleados.Visible = False
        '
        'cmdFecha
        '
        Me.cmdFecha.BackColor = System.Drawing.Color.White
        Me.cmdFecha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.cmdFecha.Image = CType(resources.GetObject("cmdFecha.Image"), System.Drawing.Image)
        Me.cmdFecha.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFecha.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFecha.Location = New System.Drawing.Point(320, 175)
        Me.cmdFecha.Name = "cmdFecha"
        Me.cmdFecha.Size = New System.Drawing.Size(222, 53)
        Me.cmdFecha.TabIndex = 136
        Me.cmdFecha.Text = "Fecha"
        Me.cmdFecha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFecha.UseVisualStyleBackColor = False
        Me.cmdFecha.Visible = False
        '
        'dtpDia
        '
        Me.dtpDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.dtpDia.Format = System.Windows.Forms.DateTimePickerFormat.[Long]
        Me.dtpDia.Location = New System.Drawing.Point(153, 144)
        Me.dtpDia.Name = "dtpDia"
        Me.dtpDia.Size = New System.Drawing.Size(225, 22)
        Me.dtpDia.TabIndex = 135
        Me.dtpDia.Visible = False
        '
        'lblDia
        '
        Me.lblDia.AutoSize = True
        Me.lblDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDia.Location = New System.Drawing.Point(13, 147)
        Me.lblDia.Name = "lblDia"
        Me.lblDia.Size = New System.Drawing.Size(42, 16)
        Me.lblDia.TabIndex = 134
        Me.lblDia.Text = "Label"
        Me.lblDia.Visible = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(4, 175)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(139, 53)
        Me.cmdAceptar.TabIndex = 132
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.UseVisualStyleBackColor = False
        Me.cmdAceptar.Visible = False
        '
        'lblMesDesde
        '
        Me.lblMesDesde.AutoSize = True
        Me.lblMesDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesDesde.Location = New System.Drawing.Point(13, 19)
        Me.lblMesDesde.Name = "lblMesDesde"
        Me.lblMesDesde.Size = New System.Drawing.Size(42, 16)
        Me.lblMesDesde.TabIndex = 127
        Me.lblMesDesde.Text = "Label"
        '
        'lblanyodesde
        '
        Me.lblanyodesde.AutoSize = True
        Me.lblanyodesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblanyodesde.Location = New System.Drawing.Point(366, 19)
        Me.lblanyodesde.Name = "lblanyodesde"
        Me.lblanyodesde.Size = New System.Drawing.Size(42, 16)
        Me.lblanyodesde.TabIndex = 126
        Me.lblanyodesde.Text = "Label"
        '
        'cbanyoDesde
        '
        Me.cbanyoDesde.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbanyoDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cbanyoDesde.FormattingEnabled = True
        Me.cbanyoDesde.Location = New System.Drawing.Point(349, 38)
        Me.cbanyoDesde.Name = "cbanyoDesde"
        Me.cbanyoDesde.Size = New System.Drawing.Size(191, 60)
        Me.cbanyoDesde.TabIndex = 124
        '
        'cbmesDesde
        '
        Me.cbmesDesde.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbmesDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cbmesDesde.FormattingEnabled = True
        Me.cbmesDesde.Location = New System.Drawing.Point(3, 38)
        Me.cbmesDesde.Name = "cbmesDesde"
        Me.cbmesDesde.Size = New System.Drawing.Size(191, 60)
        Me.cbmesDesde.TabIndex = 123
        '
        'cmdBarras
        '
        Me.cmdBarras.BackColor = System.Drawing.Color.White
        Me.cmdBarras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBarras.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.cmdBarras.Image = CType(resources.GetObject("cmdBarras.Image"), System.Drawing.Image)
        Me.cmdBarras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBarras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBarras.Location = New System.Drawing.Point(320, 2)
        Me.cmdBarras.Name = "cmdBarras"
        Me.cmdBarras.Size = New System.Drawing.Size(222, 53)
        Me.cmdBarras.TabIndex = 120
        Me.cmdBarras.Text = "Barras"
        Me.cmdBarras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBarras.UseVisualStyleBackColor = False
        '
        'cmdPuntos
        '
        Me.cmdPuntos.BackColor = System.Drawing.Color.White
        Me.cmdPuntos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPuntos.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.cmdPuntos.Image = CType(resources.GetObject("cmdPuntos.Image"), System.Drawing.Image)
        Me.cmdPuntos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPuntos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPuntos.Location = New System.Drawing.Point(320, 109)
        Me.cmdPuntos.Name = "cmdPuntos"
        Me.cmdPuntos.Size = New System.Drawing.Size(222, 53)
        Me.cmdPuntos.TabIndex = 121
        Me.cmdPuntos.Text = "Puntos"
        Me.cmdPuntos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPuntos.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(18, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(608, 63)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "Elija rango de visualización"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAnual
        '
        Me.cmdAnual.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.cmdAnual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAnual.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdAnual.Image = CType(resources.GetObject("cmdAnual.Image"), System.Drawing.Image)
        Me.cmdAnual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAnual.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAnual.Location = New System.Drawing.Point(170, 346)
        Me.cmdAnual.Name = "cmdAnual"
        Me.cmdAnual.Size = New System.Drawing.Size(311, 77)
        Me.cmdAnual.TabIndex = 113
        Me.cmdAnual.Text = "Anual"
        Me.cmdAnual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnual.UseVisualStyleBackColor = False
        '
        'cmdMensual
        '
        Me.cmdMensual.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.cmdMensual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMensual.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdMensual.Image = CType(resources.GetObject("cmdMensual.Image"), System.Drawing.Image)
        Me.cmdMensual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMensual.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMensual.Location = New System.Drawing.Point(195, 259)
        Me.cmdMensual.Name = "cmdMensual"
        Me.cmdMensual.Size = New System.Drawing.Size(258, 77)
        Me.cmdMensual.TabIndex = 112
        Me.cmdMensual.Text = "Mensual"
        Me.cmdMensual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMensual.UseVisualStyleBackColor = False
        '
        'ch_Completo
        '
        Me.ch_Completo.AutoSize = True
        Me.ch_Completo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ch_Completo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ch_Completo.Location = New System.Drawing.Point(23, 19)
        Me.ch_Completo.Name = "ch_Completo"
        Me.ch_Completo.Size = New System.Drawing.Size(129, 20)
        Me.ch_Completo.TabIndex = 2
        Me.ch_Completo.Text = "Datos completos"
        Me.ch_Completo.UseVisualStyleBackColor = False
        Me.ch_Completo.Visible = False
        '
        'tmrMovBoton
        '
        Me.tmrMovBoton.Interval = 50
        '
        'FrmSeleccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 580)
        Me.Controls.Add(Me.frCabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(668, 627)
        Me.Name = "FrmSeleccion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selección"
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

    Friend WithEvents frCabecera As Panel
    Friend WithEvents fr_botones As Panel
    Friend WithEvents cmdSalir As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents ch_Completo As CheckBox
    Friend WithEvents PanelDias As Panel
    Friend WithEvents PanelSecundario As Panel
    Friend WithEvents lblMesDesde As Label
    Friend WithEvents lblanyodesde As Label
    Friend WithEvents cbanyoDesde As ComboBox
    Friend WithEvents cbmesDesde As ComboBox
    Friend WithEvents cmdBarras As Button
    Friend WithEvents cmdPuntos As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdAnual As Button
    Friend WithEvents cmdMensual As Button
    Friend WithEvents tmrMovBoton As Timer
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents cmdDiaria As Button
    Friend WithEvents dtpDia As DateTimePicker
    Friend WithEvents lblDia As Label
    Friend WithEvents cmdEmpleados As Button
    Friend WithEvents cmdFecha As Button
End Class
