Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblEmailNoValido = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.cmdEnviar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtConsulta = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.optAveria = New System.Windows.Forms.RadioButton()
        Me.optConsulta = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.lblDll = New System.Windows.Forms.Label()
        Me.lblInfoNoDatos = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.progreso = New System.Windows.Forms.ProgressBar()
        Me.lblWhatsApp = New System.Windows.Forms.Label()
        Me.lblCabeceraAzure = New System.Windows.Forms.Label()
        Me.lblSubCabeceraAzure = New System.Windows.Forms.Label()
        Me.pnlNuevaConsultaAzure = New System.Windows.Forms.Panel()
        Me.lblNuevaConsultaAzure = New System.Windows.Forms.Label()
        Me.lblNuevaConsultaInfoAzure = New System.Windows.Forms.Label()
        Me.lblTipoConsultaAzure = New System.Windows.Forms.Label()
        Me.lblCorreoAzure = New System.Windows.Forms.Label()
        Me.lblConsultaAzure = New System.Windows.Forms.Label()
        Me.lblEstadoAzure = New System.Windows.Forms.Label()
        Me.pnlWhatsAzure = New System.Windows.Forms.Panel()
        Me.pnlHistorialAzure = New System.Windows.Forms.Panel()
        Me.lblHistorialAzure = New System.Windows.Forms.Label()
        Me.lblHistorialInfoAzure = New System.Windows.Forms.Label()
        Me.btnActualizarAzure = New System.Windows.Forms.Button()
        Me.dgvConsultasAzure = New System.Windows.Forms.DataGridView()
        Me.colIndiceAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHoraAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConsultaAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstadoAzure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEliminarAzure = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.lblDetalleAzure = New System.Windows.Forms.Label()
        Me.txtRespuestaAzure = New System.Windows.Forms.TextBox()
        Me.tmrActualizarAzure = New System.Windows.Forms.Timer(Me.components)
        Me.frHijo.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvConsultasAzure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.frHijo.Controls.Add(Me.lblWhatsApp)
        Me.frHijo.Controls.Add(Me.PictureBox2)
        Me.frHijo.Controls.Add(Me.Label9)
        Me.frHijo.Controls.Add(Me.Panel3)
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Controls.Add(Me.Label3)
        Me.frHijo.Controls.Add(Me.Label1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH)
        resources.ApplyResources(Me.frHijo, "frHijo")
        Me.frHijo.Name = "frHijo"
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = ""
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Name = "Label9"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblEmailNoValido)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtTelefono)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtEmail)
        Me.Panel3.Controls.Add(Me.cmdEnviar)
        Me.Panel3.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'lblEmailNoValido
        '
        resources.ApplyResources(Me.lblEmailNoValido, "lblEmailNoValido")
        Me.lblEmailNoValido.Name = "lblEmailNoValido"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtTelefono
        '
        Me.txtTelefono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTelefono, "txtTelefono")
        Me.txtTelefono.Name = "txtTelefono"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'cmdEnviar
        '
        Me.cmdEnviar.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        resources.ApplyResources(Me.cmdEnviar, "cmdEnviar")
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Name = "Label2"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtConsulta)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtConsulta
        '
        Me.txtConsulta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtConsulta, "txtConsulta")
        Me.txtConsulta.Name = "txtConsulta"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Name = "Label5"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.optAveria)
        Me.Panel1.Controls.Add(Me.optConsulta)
        Me.Panel1.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'optAveria
        '
        resources.ApplyResources(Me.optAveria, "optAveria")
        Me.optAveria.Name = "optAveria"
        Me.optAveria.UseVisualStyleBackColor = False
        '
        'optConsulta
        '
        resources.ApplyResources(Me.optConsulta, "optConsulta")
        Me.optConsulta.Checked = True
        Me.optConsulta.Name = "optConsulta"
        Me.optConsulta.TabStop = True
        Me.optConsulta.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Name = "Label1"
        '
        'fr_SeparacionH
        '
        resources.ApplyResources(Me.fr_SeparacionH, "fr_SeparacionH")
        Me.fr_SeparacionH.Name = "fr_SeparacionH"
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = "lblTitulo"
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.lblDll)
        Me.fr_botones.Controls.Add(Me.lblInfoNoDatos)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        resources.ApplyResources(Me.fr_botones, "fr_botones")
        Me.fr_botones.Name = "fr_botones"
        '
        'lblDll
        '
        resources.ApplyResources(Me.lblDll, "lblDll")
        Me.lblDll.Name = "lblDll"
        '
        'lblInfoNoDatos
        '
        resources.ApplyResources(Me.lblInfoNoDatos, "lblInfoNoDatos")
        Me.lblInfoNoDatos.Name = "lblInfoNoDatos"
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, "ImagenTitulo")
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.Panel4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.progreso)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Name = "Label8"
        '
        'progreso
        '
        resources.ApplyResources(Me.progreso, "progreso")
        Me.progreso.Name = "progreso"
        '
        'lblWhatsApp
        '
        resources.ApplyResources(Me.lblWhatsApp, "lblWhatsApp")
        Me.lblWhatsApp.Name = "lblWhatsApp"
        '
        'lblCabeceraAzure
        '
        Me.lblCabeceraAzure.AutoSize = True
        Me.lblCabeceraAzure.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lblCabeceraAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblCabeceraAzure.Location = New System.Drawing.Point(4, 8)
        Me.lblCabeceraAzure.Name = "lblCabeceraAzure"
        Me.lblCabeceraAzure.Size = New System.Drawing.Size(740, 37)
        Me.lblCabeceraAzure.TabIndex = 0
        Me.lblCabeceraAzure.Text = " Soporte Técnico"
        '
        'lblSubCabeceraAzure
        '
        Me.lblSubCabeceraAzure.AutoSize = True
        Me.lblSubCabeceraAzure.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular)
        Me.lblSubCabeceraAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblSubCabeceraAzure.Location = New System.Drawing.Point(7, 48)
        Me.lblSubCabeceraAzure.Name = "lblSubCabeceraAzure"
        Me.lblSubCabeceraAzure.Size = New System.Drawing.Size(733, 28)
        Me.lblSubCabeceraAzure.TabIndex = 6
        Me.lblSubCabeceraAzure.Text = " Crea una nueva consulta o visualiza las consultas anteriores"
        '
        'pnlNuevaConsultaAzure
        '
        Me.pnlNuevaConsultaAzure.BackColor = System.Drawing.Color.White
        Me.pnlNuevaConsultaAzure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblNuevaConsultaAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblNuevaConsultaInfoAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblCorreoAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.txtEmail)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblEmailNoValido)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblConsultaAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.txtConsulta)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.cmdEnviar)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.lblEstadoAzure)
        Me.pnlNuevaConsultaAzure.Controls.Add(Me.pnlWhatsAzure)
        Me.pnlNuevaConsultaAzure.Location = New System.Drawing.Point(4, 82)
        Me.pnlNuevaConsultaAzure.Name = "pnlNuevaConsultaAzure"
        Me.pnlNuevaConsultaAzure.Size = New System.Drawing.Size(740, 227)
        Me.pnlNuevaConsultaAzure.TabIndex = 7
        '
        'lblNuevaConsultaAzure
        '
        Me.lblNuevaConsultaAzure.AutoSize = True
        Me.lblNuevaConsultaAzure.Font = New System.Drawing.Font("Segoe UI", 17.0!, System.Drawing.FontStyle.Bold)
        Me.lblNuevaConsultaAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblNuevaConsultaAzure.Location = New System.Drawing.Point(7, 3)
        Me.lblNuevaConsultaAzure.Name = "lblNuevaConsultaAzure"
        Me.lblNuevaConsultaAzure.Size = New System.Drawing.Size(726, 31)
        Me.lblNuevaConsultaAzure.TabIndex = 0
        Me.lblNuevaConsultaAzure.Text = "Nueva consulta"
        Me.lblNuevaConsultaAzure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNuevaConsultaInfoAzure
        '
        Me.lblNuevaConsultaInfoAzure.AutoSize = True
        Me.lblNuevaConsultaInfoAzure.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblNuevaConsultaInfoAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblNuevaConsultaInfoAzure.Location = New System.Drawing.Point(13, 30)
        Me.lblNuevaConsultaInfoAzure.Name = "lblNuevaConsultaInfoAzure"
        Me.lblNuevaConsultaInfoAzure.Size = New System.Drawing.Size(716, 20)
        Me.lblNuevaConsultaInfoAzure.TabIndex = 1
        Me.lblNuevaConsultaInfoAzure.Text = "Rellena el formulario para crear una nueva consulta de soporte técnico."
        Me.lblNuevaConsultaInfoAzure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTipoConsultaAzure
        '
        Me.lblTipoConsultaAzure.AutoSize = True
        Me.lblTipoConsultaAzure.Font = New System.Drawing.Font("Segoe UI Semibold", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTipoConsultaAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblTipoConsultaAzure.Location = New System.Drawing.Point(16, 58)
        Me.lblTipoConsultaAzure.Name = "lblTipoConsultaAzure"
        Me.lblTipoConsultaAzure.Size = New System.Drawing.Size(55, 22)
        Me.lblTipoConsultaAzure.TabIndex = 0
        Me.lblTipoConsultaAzure.Text = "Motivo"
        '
        'optConsulta
        '
        Me.optConsulta.AutoSize = True
        Me.optConsulta.BackColor = System.Drawing.Color.White
        Me.optConsulta.Font = New System.Drawing.Font("Segoe UI Semibold", 14.0!)
        Me.optConsulta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.optConsulta.Location = New System.Drawing.Point(87, 58)
        Me.optConsulta.Size = New System.Drawing.Size(150, 26)
        Me.optConsulta.Text = "Es una consulta"
        Me.optConsulta.Visible = False
        '
        'optAveria
        '
        Me.optAveria.AutoSize = True
        Me.optAveria.BackColor = System.Drawing.Color.White
        Me.optAveria.Font = New System.Drawing.Font("Segoe UI Semibold", 14.0!)
        Me.optAveria.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.optAveria.Location = New System.Drawing.Point(87, 141)
        Me.optAveria.Size = New System.Drawing.Size(146, 26)
        Me.optAveria.Text = "Es una avería"
        Me.optAveria.Visible = False
        '
        'lblCorreoAzure
        '
        Me.lblCorreoAzure.AutoSize = True
        Me.lblCorreoAzure.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblCorreoAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblCorreoAzure.Location = New System.Drawing.Point(424, 58)
        Me.lblCorreoAzure.Name = "lblCorreoAzure"
        Me.lblCorreoAzure.Size = New System.Drawing.Size(47, 22)
        Me.lblCorreoAzure.TabIndex = 2
        Me.lblCorreoAzure.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.txtEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.txtEmail.Location = New System.Drawing.Point(428, 84)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Size = New System.Drawing.Size(299, 29)
        Me.txtEmail.Visible = False
        '
        'lblEmailNoValido
        '
        Me.lblEmailNoValido.AutoSize = True
        Me.lblEmailNoValido.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.lblEmailNoValido.ForeColor = System.Drawing.Color.Firebrick
        Me.lblEmailNoValido.Location = New System.Drawing.Point(429, 116)
        Me.lblEmailNoValido.Size = New System.Drawing.Size(191, 22)
        Me.lblEmailNoValido.Text = "Email introducido no válido"
        Me.lblEmailNoValido.Visible = False
        '
        'lblConsultaAzure
        '
        Me.lblConsultaAzure.AutoSize = True
        Me.lblConsultaAzure.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblConsultaAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblConsultaAzure.Location = New System.Drawing.Point(16, 176)
        Me.lblConsultaAzure.Name = "lblConsultaAzure"
        Me.lblConsultaAzure.Size = New System.Drawing.Size(84, 22)
        Me.lblConsultaAzure.TabIndex = 4
        Me.lblConsultaAzure.Text = "Consulta"
        '
        'txtConsulta
        '
        Me.txtConsulta.BackColor = System.Drawing.Color.White
        Me.txtConsulta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConsulta.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.txtConsulta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.txtConsulta.Location = New System.Drawing.Point(91, 173)
        Me.txtConsulta.MaxLength = 500
        Me.txtConsulta.Multiline = True
        Me.txtConsulta.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConsulta.Size = New System.Drawing.Size(637, 41)
        Me.txtConsulta.Visible = False
        '
        'cmdEnviar
        '
        Me.cmdEnviar.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.cmdEnviar.FlatAppearance.BorderSize = 0
        Me.cmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEnviar.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.cmdEnviar.ForeColor = System.Drawing.Color.White
        Me.cmdEnviar.Location = New System.Drawing.Point(545, 54)
        Me.cmdEnviar.Size = New System.Drawing.Size(182, 80)
        Me.cmdEnviar.Text = "Enviar"
        Me.cmdEnviar.UseVisualStyleBackColor = False
        Me.cmdEnviar.Visible = False
        '
        'lblEstadoAzure
        '
        Me.lblEstadoAzure.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.lblEstadoAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblEstadoAzure.Location = New System.Drawing.Point(280, 150)
        Me.lblEstadoAzure.Name = "lblEstadoAzure"
        Me.lblEstadoAzure.Size = New System.Drawing.Size(440, 22)
        Me.lblEstadoAzure.TabIndex = 5
        '
        'pnlWhatsAzure
        '
        Me.pnlWhatsAzure.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.pnlWhatsAzure.Controls.Add(Me.PictureBox2)
        Me.pnlWhatsAzure.Controls.Add(Me.Label9)
        Me.pnlWhatsAzure.Controls.Add(Me.lblWhatsApp)
        Me.pnlWhatsAzure.Location = New System.Drawing.Point(16, 50)
        Me.pnlWhatsAzure.Name = "pnlWhatsAzure"
        Me.pnlWhatsAzure.Size = New System.Drawing.Size(310, 120)
        Me.pnlWhatsAzure.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox2.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.Visible = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label9.Font = New System.Drawing.Font("Segoe UI Semibold", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(118, 25)
        Me.Label9.Text = "WhatsApp"
        Me.Label9.Visible = True
        '
        'lblWhatsApp
        '
        Me.lblWhatsApp.AutoSize = True
        Me.lblWhatsApp.BackColor = System.Drawing.Color.Transparent
        Me.lblWhatsApp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWhatsApp.Font = New System.Drawing.Font("Segoe UI Semibold", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblWhatsApp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.lblWhatsApp.Location = New System.Drawing.Point(118, 60)
        Me.lblWhatsApp.Visible = True
        '
        'pnlHistorialAzure
        '
        Me.pnlHistorialAzure.BackColor = System.Drawing.Color.White
        Me.pnlHistorialAzure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHistorialAzure.Controls.Add(Me.lblHistorialAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.lblHistorialInfoAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.btnActualizarAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.dgvConsultasAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.lblDetalleAzure)
        Me.pnlHistorialAzure.Controls.Add(Me.txtRespuestaAzure)
        Me.pnlHistorialAzure.Location = New System.Drawing.Point(4, 317)
        Me.pnlHistorialAzure.Name = "pnlHistorialAzure"
        Me.pnlHistorialAzure.Size = New System.Drawing.Size(740, 421)
        Me.pnlHistorialAzure.TabIndex = 8
        '
        'lblHistorialAzure
        '
        Me.lblHistorialAzure.AutoSize = True
        Me.lblHistorialAzure.Font = New System.Drawing.Font("Segoe UI", 17.0!, System.Drawing.FontStyle.Bold)
        Me.lblHistorialAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblHistorialAzure.Location = New System.Drawing.Point(7, 3)
        Me.lblHistorialAzure.Name = "lblHistorialAzure"
        Me.lblHistorialAzure.Size = New System.Drawing.Size(181, 31)
        Me.lblHistorialAzure.TabIndex = 1
        Me.lblHistorialAzure.Text = "Tus consultas"
        Me.lblHistorialAzure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHistorialInfoAzure
        '
        Me.lblHistorialInfoAzure.AutoSize = True
        Me.lblHistorialInfoAzure.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblHistorialInfoAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblHistorialInfoAzure.Location = New System.Drawing.Point(13, 36)
        Me.lblHistorialInfoAzure.Name = "lblHistorialInfoAzure"
        Me.lblHistorialInfoAzure.Size = New System.Drawing.Size(487, 20)
        Me.lblHistorialInfoAzure.TabIndex = 2
        Me.lblHistorialInfoAzure.Text = "Aquí encontraras las consultas anteriores. Haz clic sobre una para verla."
        Me.lblHistorialInfoAzure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnActualizarAzure
        '
        Me.btnActualizarAzure.BackColor = System.Drawing.Color.White
        Me.btnActualizarAzure.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.btnActualizarAzure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActualizarAzure.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.btnActualizarAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.btnActualizarAzure.Location = New System.Drawing.Point(577, 8)
        Me.btnActualizarAzure.Name = "btnActualizarAzure"
        Me.btnActualizarAzure.Size = New System.Drawing.Size(159, 29)
        Me.btnActualizarAzure.TabIndex = 0
        Me.btnActualizarAzure.Text = "Actualizar"
        Me.btnActualizarAzure.UseVisualStyleBackColor = False
        '
        'dgvConsultasAzure
        '
        Me.dgvConsultasAzure.AllowUserToAddRows = False
        Me.dgvConsultasAzure.AllowUserToDeleteRows = False
        Me.dgvConsultasAzure.AllowUserToResizeRows = False
        Me.dgvConsultasAzure.BackgroundColor = System.Drawing.Color.White
        Me.dgvConsultasAzure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgvConsultasAzure.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvConsultasAzure.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvConsultasAzure.ColumnHeadersHeight = 35
        Me.dgvConsultasAzure.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvConsultasAzure.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIndiceAzure, Me.colFechaAzure, Me.colHoraAzure, Me.colConsultaAzure, Me.colEstadoAzure, Me.colEliminarAzure})
        Me.dgvConsultasAzure.EnableHeadersVisualStyles = False
        Me.dgvConsultasAzure.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dgvConsultasAzure.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.dgvConsultasAzure.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.dgvConsultasAzure.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.dgvConsultasAzure.Location = New System.Drawing.Point(15, 62)
        Me.dgvConsultasAzure.MultiSelect = False
        Me.dgvConsultasAzure.Name = "dgvConsultasAzure"
        Me.dgvConsultasAzure.ReadOnly = True
        Me.dgvConsultasAzure.RowHeadersVisible = False
        Me.dgvConsultasAzure.RowTemplate.Height = 40
        Me.dgvConsultasAzure.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConsultasAzure.Size = New System.Drawing.Size(720, 145)
        Me.dgvConsultasAzure.TabIndex = 1
        '
        'colIndiceAzure
        '
        Me.colIndiceAzure.HeaderText = "Indice"
        Me.colIndiceAzure.Name = "colIndiceAzure"
        Me.colIndiceAzure.ReadOnly = True
        Me.colIndiceAzure.Width = 75
        '
        'colFechaAzure
        '
        Me.colFechaAzure.HeaderText = "Fecha"
        Me.colFechaAzure.Name = "Fecha"
        Me.colFechaAzure.ReadOnly = True
        Me.colFechaAzure.Width = 95
        '
        'colHoraAzure
        '
        Me.colHoraAzure.HeaderText = "Hora"
        Me.colHoraAzure.Name = "Hora"
        Me.colHoraAzure.ReadOnly = True
        Me.colHoraAzure.Width = 80
        '
        'colConsultaAzure
        '
        Me.colConsultaAzure.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colConsultaAzure.HeaderText = "Consulta"
        Me.colConsultaAzure.MinimumWidth = 150
        Me.colConsultaAzure.Name = "Consulta"
        Me.colConsultaAzure.ReadOnly = True
        '
        'colEstadoAzure
        '
        Me.colEstadoAzure.HeaderText = "Estado"
        Me.colEstadoAzure.Name = "Estado"
        Me.colEstadoAzure.ReadOnly = True
        Me.colEstadoAzure.Width = 85
        '
        'colEliminarAzure
        '
        Me.colEliminarAzure.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.colEliminarAzure.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.colEliminarAzure.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.colEliminarAzure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.colEliminarAzure.HeaderText = ""
        Me.colEliminarAzure.Name = "Eliminar"
        Me.colEliminarAzure.ReadOnly = True
        Me.colEliminarAzure.Text = "Eliminar"
        Me.colEliminarAzure.UseColumnTextForButtonValue = True
        Me.colEliminarAzure.Width = 85
        '
        'lblDetalleAzure
        '
        Me.lblDetalleAzure.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblDetalleAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblDetalleAzure.Location = New System.Drawing.Point(12, 212)
        Me.lblDetalleAzure.Name = "lblDetalleAzure"
        Me.lblDetalleAzure.Size = New System.Drawing.Size(716, 22)
        Me.lblDetalleAzure.TabIndex = 0
        Me.lblDetalleAzure.Text = "Detalle de la consulta"
        '
        'txtRespuestaAzure
        '
        Me.txtRespuestaAzure.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.txtRespuestaAzure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRespuestaAzure.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.txtRespuestaAzure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.txtRespuestaAzure.Location = New System.Drawing.Point(15, 238)
        Me.txtRespuestaAzure.Multiline = True
        Me.txtRespuestaAzure.Name = "txtRespuestaAzure"
        Me.txtRespuestaAzure.ReadOnly = True
        Me.txtRespuestaAzure.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRespuestaAzure.WordWrap = True
        Me.txtRespuestaAzure.Size = New System.Drawing.Size(720, 220)
        Me.txtRespuestaAzure.TabIndex = 2
        Me.txtRespuestaAzure.Text = ""
        '
        'tmrActualizarAzure
        '
        Me.tmrActualizarAzure.Enabled = False
        Me.tmrActualizarAzure.Interval = 1500
        '
        'frmPrincipal
        '
        Me.Panel1.Visible = False
        Me.Panel2.Visible = False
        Me.Panel3.Visible = False
        Me.Label1.Visible = False
        Me.Label3.Visible = False
        Me.fr_SeparacionH.Visible = False
        Me.lblInfoNoDatos.Visible = False
        Me.frHijo.Controls.Add(Me.lblCabeceraAzure)
        Me.frHijo.Controls.Add(Me.lblSubCabeceraAzure)
        Me.frHijo.Controls.Add(Me.pnlNuevaConsultaAzure)
        Me.frHijo.Controls.Add(Me.pnlHistorialAzure)
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frmPrincipal"
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        CType(Me.dgvConsultasAzure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
