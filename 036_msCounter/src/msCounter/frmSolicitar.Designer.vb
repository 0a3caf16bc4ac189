Namespace msCounter
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSolicitar
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSolicitar))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.fr_Principal = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pgEspera = New System.Windows.Forms.ProgressBar()
        Me.cmdEnvio = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtAutorizacion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.fr_cabecera.SuspendLayout
        Me.Frame4.SuspendLayout
        Me.fr_botones.SuspendLayout
        CType(Me.Bandera,System.ComponentModel.ISupportInitialize).BeginInit
        Me.frHijo.SuspendLayout
        Me.fr_Principal.SuspendLayout
        Me.frEspera.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.SuspendLayout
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
        Me.fr_cabecera.Size = New System.Drawing.Size(584, 562)
        Me.fr_cabecera.TabIndex = 452
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(158,Byte),Integer), CType(CType(188,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(368, 42)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(200, 100)
        Me.Frame4.TabIndex = 440
        Me.Frame4.Visible = false
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = true
        Me.lbIdiomas.ItemHeight = 18
        Me.lbIdiomas.Items.AddRange(New Object() {"AR", "EN", "PR", "FR", "IT", "PT", "RO"})
        Me.lbIdiomas.Location = New System.Drawing.Point(23, 6)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(112, 90)
        Me.lbIdiomas.TabIndex = 444
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom4.Location = New System.Drawing.Point(173, 8)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(18, 16)
        Me.fr_Zoom4.TabIndex = 443
        Me.fr_Zoom4.UseVisualStyleBackColor = false
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom3.Location = New System.Drawing.Point(173, 28)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(18, 16)
        Me.fr_Zoom3.TabIndex = 442
        Me.fr_Zoom3.UseVisualStyleBackColor = false
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom2.Location = New System.Drawing.Point(173, 49)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(18, 16)
        Me.fr_Zoom2.TabIndex = 441
        Me.fr_Zoom2.UseVisualStyleBackColor = false
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom1.Location = New System.Drawing.Point(173, 70)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(18, 16)
        Me.fr_Zoom1.TabIndex = 440
        Me.fr_Zoom1.UseVisualStyleBackColor = false
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"),System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ImagenTitulo.Location = New System.Drawing.Point(0, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(32, 31)
        Me.ImagenTitulo.TabIndex = 349
        Me.ImagenTitulo.UseVisualStyleBackColor = false
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(158,Byte),Integer), CType(CType(188,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(486, -1)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(98, 37)
        Me.fr_botones.TabIndex = 431
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(70,Byte),Integer), CType(CType(110,Byte),Integer), CType(CType(150,Byte),Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"),System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmd_Salir.Location = New System.Drawing.Point(13, 4)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(75, 29)
        Me.cmd_Salir.TabIndex = 432
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = false
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"),System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Bandera.Location = New System.Drawing.Point(56, 18)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(32, 16)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 437
        Me.Bandera.TabStop = false
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = true
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 18!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblTitulo.Location = New System.Drawing.Point(31, 1)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(232, 29)
        Me.lblTitulo.TabIndex = 350
        Me.lblTitulo.Text = "Buscar Actualizaciones"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(158,Byte),Integer), CType(CType(188,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.frHijo.Controls.Add(Me.fr_Principal)
        Me.frHijo.Location = New System.Drawing.Point(9, 54)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(568, 500)
        Me.frHijo.TabIndex = 435
        '
        'fr_Principal
        '
        Me.fr_Principal.BackColor = System.Drawing.Color.FromArgb(CType(CType(70,Byte),Integer), CType(CType(110,Byte),Integer), CType(CType(150,Byte),Integer))
        Me.fr_Principal.Controls.Add(Me.Label6)
        Me.fr_Principal.Controls.Add(Me.frEspera)
        Me.fr_Principal.Controls.Add(Me.cmdEnvio)
        Me.fr_Principal.Controls.Add(Me.Panel1)
        Me.fr_Principal.Controls.Add(Me.Label1)
        Me.fr_Principal.Location = New System.Drawing.Point(5, 8)
        Me.fr_Principal.Name = "fr_Principal"
        Me.fr_Principal.Size = New System.Drawing.Size(555, 483)
        Me.fr_Principal.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(36, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(458, 45)
        Me.Label6.TabIndex = 554
        Me.Label6.Text = "INTRODUZCA UNA DIRECCION DE EMAIL VALIDA PARA RECIBIR LA AUTORIZACION ONLINE NECE"& _ 
    "SARIA PARA PODER DESBLOQUIAR EL PROGRAMA"
        '
        'frEspera
        '
        Me.frEspera.Controls.Add(Me.lblinfo)
        Me.frEspera.Controls.Add(Me.lblFin)
        Me.frEspera.Controls.Add(Me.Label5)
        Me.frEspera.Controls.Add(Me.pgEspera)
        Me.frEspera.Location = New System.Drawing.Point(295, 190)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(171, 116)
        Me.frEspera.TabIndex = 7
        Me.frEspera.Visible = false
        '
        'lblinfo
        '
        Me.lblinfo.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblinfo.Location = New System.Drawing.Point(40, 48)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(92, 20)
        Me.lblinfo.TabIndex = 5
        Me.lblinfo.Text = "Por favor espere"
        Me.lblinfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblinfo.Visible = false
        '
        'lblFin
        '
        Me.lblFin.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFin.Location = New System.Drawing.Point(18, 74)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(141, 30)
        Me.lblFin.TabIndex = 4
        Me.lblFin.Text = "Puede ya cerrar"& Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "esta ventana."
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFin.Visible = false
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 27)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Enviando"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgEspera
        '
        Me.pgEspera.Location = New System.Drawing.Point(14, 34)
        Me.pgEspera.Name = "pgEspera"
        Me.pgEspera.Size = New System.Drawing.Size(149, 11)
        Me.pgEspera.TabIndex = 2
        '
        'cmdEnvio
        '
        Me.cmdEnvio.BackColor = System.Drawing.Color.FromArgb(CType(CType(70,Byte),Integer), CType(CType(110,Byte),Integer), CType(CType(150,Byte),Integer))
        Me.cmdEnvio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnvio.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdEnvio.Image = CType(resources.GetObject("cmdEnvio.Image"),System.Drawing.Image)
        Me.cmdEnvio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnvio.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdEnvio.Location = New System.Drawing.Point(296, 147)
        Me.cmdEnvio.Name = "cmdEnvio"
        Me.cmdEnvio.Size = New System.Drawing.Size(69, 37)
        Me.cmdEnvio.TabIndex = 2
        Me.cmdEnvio.Text = "Envio"
        Me.cmdEnvio.UseVisualStyleBackColor = false
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtAutorizacion)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtNombre)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(72, 126)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(218, 100)
        Me.Panel1.TabIndex = 1
        '
        'txtAutorizacion
        '
        Me.txtAutorizacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutorizacion.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtAutorizacion.Location = New System.Drawing.Point(7, 151)
        Me.txtAutorizacion.Name = "txtAutorizacion"
        Me.txtAutorizacion.Size = New System.Drawing.Size(182, 27)
        Me.txtAutorizacion.TabIndex = 3
        Me.txtAutorizacion.Visible = false
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Autorizacion"
        Me.Label4.Visible = false
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.Yellow
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtEmail.Location = New System.Drawing.Point(7, 100)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(182, 27)
        Me.txtEmail.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "E-mail"
        '
        'txtNombre
        '
        Me.txtNombre.BackColor = System.Drawing.Color.Yellow
        Me.txtNombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNombre.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtNombre.Location = New System.Drawing.Point(7, 49)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(182, 27)
        Me.txtNombre.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre de Cliente"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(36, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(458, 44)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Indique sus datos de Registro"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = true
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(147, 0)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(11, 13)
        Me.LblInfo_Zoom2.TabIndex = 441
        Me.LblInfo_Zoom2.Text = "-"
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo_Zoom2.Visible = false
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = true
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblInfo_bandera.Location = New System.Drawing.Point(5, 27)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(42, 13)
        Me.lblInfo_bandera.TabIndex = 439
        Me.lblInfo_bandera.Text = "Info 2"
        Me.lblInfo_bandera.Visible = false
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = true
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(367, -3)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(11, 13)
        Me.LblInfo_Zoom1.TabIndex = 440
        Me.LblInfo_Zoom1.Text = "-"
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo_Zoom1.Visible = false
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = true
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(561, 4)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(11, 13)
        Me.LblInfo_Zoom4.TabIndex = 437
        Me.LblInfo_Zoom4.Text = "-"
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo_Zoom4.Visible = false
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = true
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(587, 4)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(11, 13)
        Me.LblInfo_Zoom3.TabIndex = 438
        Me.LblInfo_Zoom3.Text = "-"
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo_Zoom3.Visible = false
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 20
        '
        'frmSolicitar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 562)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(584, 562)
        Me.Name = "frmSolicitar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buscar_Actuales"
        Me.fr_cabecera.ResumeLayout(false)
        Me.fr_cabecera.PerformLayout
        Me.Frame4.ResumeLayout(false)
        Me.fr_botones.ResumeLayout(false)
        CType(Me.Bandera,System.ComponentModel.ISupportInitialize).EndInit
        Me.frHijo.ResumeLayout(false)
        Me.fr_Principal.ResumeLayout(false)
        Me.frEspera.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_Principal As System.Windows.Forms.Panel
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdEnvio As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtAutorizacion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pgEspera As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents lblinfo As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
End Namespace
