<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmObservacionesFactura
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObservacionesFactura))
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.txtContrato = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chImprimir = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fm_boton = New System.Windows.Forms.Panel()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmdAyudaHtml = New System.Windows.Forms.Button()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblCarac = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.fm_boton.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.Frame4.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 1000
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(470, 50)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(0, 13)
        Me.LblInfo_Zoom2.TabIndex = 5
        Me.LblInfo_Zoom2.Text = ""
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom2.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo_bandera.Location = New System.Drawing.Point(700, 50)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(0, 13)
        Me.lblInfo_bandera.TabIndex = 6
        Me.lblInfo_bandera.Text = ""
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(445, 50)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(0, 13)
        Me.LblInfo_Zoom1.TabIndex = 7
        Me.LblInfo_Zoom1.Text = ""
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(520, 50)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(0, 13)
        Me.LblInfo_Zoom4.TabIndex = 8
        Me.LblInfo_Zoom4.Text = ""
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom4.Visible = False
        '
        'txtContrato
        '
        Me.txtContrato.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContrato.Font = New System.Drawing.Font("", 9.75!)
        Me.txtContrato.Location = New System.Drawing.Point(8, 36)
        Me.txtContrato.MaxLength = 2000
        Me.txtContrato.Multiline = True
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.Size = New System.Drawing.Size(544, 360)
        Me.txtContrato.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(8, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(544, 24)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = ""
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chImprimir
        '
        Me.chImprimir.AutoSize = True
        Me.chImprimir.Font = New System.Drawing.Font("", 9.75!)
        Me.chImprimir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chImprimir.Location = New System.Drawing.Point(10, 445)
        Me.chImprimir.Name = "chImprimir"
        Me.chImprimir.Size = New System.Drawing.Size(15, 14)
        Me.chImprimir.TabIndex = 1
        Me.chImprimir.Text = ""
        Me.chImprimir.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.lblCarac)
        Me.Panel1.Controls.Add(Me.txtContrato)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel1.Size = New System.Drawing.Size(560, 425)
        Me.Panel1.TabIndex = 0
        '
        'fm_boton
        '
        Me.fm_boton.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fm_boton.Controls.Add(Me.cmdCancelar)
        Me.fm_boton.Controls.Add(Me.cmdAceptar)
        Me.fm_boton.Location = New System.Drawing.Point(70, 420)
        Me.fm_boton.Name = "fm_boton"
        Me.fm_boton.Size = New System.Drawing.Size(110, 60)
        Me.fm_boton.TabIndex = 3
        Me.fm_boton.Visible = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancelar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelar.Location = New System.Drawing.Point(56, 3)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(50, 54)
        Me.cmdCancelar.TabIndex = 1
        Me.cmdCancelar.Text = ""
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(3, 3)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(50, 54)
        Me.cmdAceptar.TabIndex = 0
        Me.cmdAceptar.Text = ""
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.frHijo.Controls.Add(Me.chImprimir)
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Location = New System.Drawing.Point(12, 70)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(580, 480)
        Me.frHijo.TabIndex = 0
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(10, 420)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(40, 40)
        Me.cmd_Ayuda.TabIndex = 1
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(10, 10)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(160, 50)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = ""
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(64, 22)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(0, 24)
        Me.lblTitulo.TabIndex = 4
        Me.lblTitulo.Text = ""
        '
        'cmdAyudaHtml
        '
        Me.cmdAyudaHtml.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.cmdAyudaHtml.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAyudaHtml.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyudaHtml.Image = CType(resources.GetObject("cmdAyudaHtml.Image"), System.Drawing.Image)
        Me.cmdAyudaHtml.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyudaHtml.Location = New System.Drawing.Point(10, 370)
        Me.cmdAyudaHtml.Name = "cmdAyudaHtml"
        Me.cmdAyudaHtml.Size = New System.Drawing.Size(40, 40)
        Me.cmdAyudaHtml.TabIndex = 2
        Me.cmdAyudaHtml.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAyudaHtml.UseVisualStyleBackColor = False
        Me.cmdAyudaHtml.Visible = False
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(495, 50)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(0, 13)
        Me.LblInfo_Zoom3.TabIndex = 9
        Me.LblInfo_Zoom3.Text = ""
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom3.Visible = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(8, 8)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(50, 50)
        Me.ImagenTitulo.TabIndex = 2
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.fr_botones.Controls.Add(Me.fm_boton)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdAyudaHtml)
        Me.fr_botones.Location = New System.Drawing.Point(600, 70)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(184, 491)
        Me.fr_botones.TabIndex = 1
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.ItemHeight = 16
        Me.lbIdiomas.Items.AddRange(New Object() {"Castellano.xml", "", "", "", "", "", ""})
        Me.lbIdiomas.Location = New System.Drawing.Point(130, 4)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(115, 48)
        Me.lbIdiomas.TabIndex = 4
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom4.Location = New System.Drawing.Point(100, 20)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(20, 20)
        Me.fr_Zoom4.TabIndex = 3
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom3.Location = New System.Drawing.Point(75, 20)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(20, 20)
        Me.fr_Zoom3.TabIndex = 2
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom2.Location = New System.Drawing.Point(50, 20)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(20, 20)
        Me.fr_Zoom2.TabIndex = 1
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom1.Location = New System.Drawing.Point(25, 20)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(20, 20)
        Me.fr_Zoom1.TabIndex = 0
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(430, 5)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(250, 60)
        Me.Frame4.TabIndex = 10
        Me.Frame4.Visible = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(730, 15)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(40, 27)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 3
        Me.Bandera.TabStop = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(784, 561)
        Me.fr_cabecera.TabIndex = 0
        '
        'lblCarac
        '
        Me.lblCarac.AutoSize = True
        Me.lblCarac.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCarac.Location = New System.Drawing.Point(470, 402)
        Me.lblCarac.Name = "lblCarac"
        Me.lblCarac.Size = New System.Drawing.Size(0, 13)
        Me.lblCarac.TabIndex = 2
        Me.lblCarac.Text = ""
        '
        'frmObservacionesFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frmObservacionesFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fm_boton.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents txtContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chImprimir As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fm_boton As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmdAyudaHtml As System.Windows.Forms.Button
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents lblCarac As System.Windows.Forms.Label
End Class
