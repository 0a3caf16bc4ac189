Partial Class frmEnvio
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvio))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frConfirmacionEnvio = New System.Windows.Forms.Panel()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.cmdConfirmar = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.frAdvertencias = New System.Windows.Forms.Panel()
        Me.chkCondiciones = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblCorreo = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblTiempoEspera = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblNumEnvios = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH12 = New System.Windows.Forms.Panel()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblCuentaEnvios = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.progreso = New System.Windows.Forms.ProgressBar()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdEnviar = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.frPedirUsuario = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtContraseña = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdBorrarArchivo = New System.Windows.Forms.Button()
        Me.txtMensaje = New System.Windows.Forms.TextBox()
        Me.lblNomAdjuntos = New System.Windows.Forms.Label()
        Me.cmdAdjuntarArchivo = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAsunto = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNomRemitente = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDirecciones = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtRemitente = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEnvios = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAdvertencias = New System.Windows.Forms.Timer(Me.components)
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.fr_cabecera.SuspendLayout()
        Me.frConfirmacionEnvio.SuspendLayout()
        Me.frAdvertencias.SuspendLayout()
        Me.frEspera.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.frPedirUsuario.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        'fr_cabecera
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.frConfirmacionEnvio)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Location = New System.Drawing.Point(1808, 1812)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1816, 1820)
        Me.fr_cabecera.TabIndex = 1824
        'frConfirmacionEnvio
        Me.frConfirmacionEnvio.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.frConfirmacionEnvio.Controls.Add(Me.lblFin)
        Me.frConfirmacionEnvio.Controls.Add(Me.cmdConfirmar)
        Me.frConfirmacionEnvio.Controls.Add(Me.Button3)
        Me.frConfirmacionEnvio.Controls.Add(Me.frAdvertencias)
        Me.frConfirmacionEnvio.Controls.Add(Me.lblTiempoEspera)
        Me.frConfirmacionEnvio.Controls.Add(Me.Label13)
        Me.frConfirmacionEnvio.Controls.Add(Me.lblNumEnvios)
        Me.frConfirmacionEnvio.Controls.Add(Me.Label10)
        Me.frConfirmacionEnvio.Controls.Add(Me.Label14)
        Me.frConfirmacionEnvio.Controls.Add(Me.fr_SeparacionH12)
        Me.frConfirmacionEnvio.Controls.Add(Me.frEspera)
        Me.frConfirmacionEnvio.Location = New System.Drawing.Point(1840, 1844)
        Me.frConfirmacionEnvio.Name = "frConfirmacionEnvio"
        Me.frConfirmacionEnvio.Size = New System.Drawing.Size(1848, 1852)
        Me.frConfirmacionEnvio.TabIndex = 1856
        Me.frConfirmacionEnvio.Visible = False
        'lblFin
        Me.lblFin.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFin.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblFin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFin.Location = New System.Drawing.Point(1884, 1888)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(1892, 1896)
        Me.lblFin.TabIndex = 1900
        Me.lblFin.Text = "............"
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFin.Visible = False
        'cmdConfirmar
        Me.cmdConfirmar.BackColor = System.Drawing.Color.White
        Me.cmdConfirmar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConfirmar.Image = CType(resources.GetObject("cmdConfirmar.Image"), System.Drawing.Image)
        Me.cmdConfirmar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConfirmar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdConfirmar.Location = New System.Drawing.Point(1924, 1928)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.Size = New System.Drawing.Size(1932, 1936)
        Me.cmdConfirmar.TabIndex = 1940
        Me.cmdConfirmar.Text = "Enviar"
        Me.cmdConfirmar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConfirmar.UseVisualStyleBackColor = True
        'Button3
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(1976, 1980)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(1984, 1988)
        Me.Button3.TabIndex = 1992
        Me.Button3.Text = "Volver"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = False
        'frAdvertencias
        Me.frAdvertencias.BackColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.frAdvertencias.Controls.Add(Me.chkCondiciones)
        Me.frAdvertencias.Controls.Add(Me.Label12)
        Me.frAdvertencias.Controls.Add(Me.lblCorreo)
        Me.frAdvertencias.Controls.Add(Me.Label18)
        Me.frAdvertencias.Controls.Add(Me.Label17)
        Me.frAdvertencias.Controls.Add(Me.Label16)
        Me.frAdvertencias.Controls.Add(Me.Label15)
        Me.frAdvertencias.Location = New System.Drawing.Point(2016, 2020)
        Me.frAdvertencias.Name = "frAdvertencias"
        Me.frAdvertencias.Size = New System.Drawing.Size(2024, 2028)
        Me.frAdvertencias.TabIndex = 2032
        'chkCondiciones
        Me.chkCondiciones.AutoSize = True
        Me.chkCondiciones.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCondiciones.Location = New System.Drawing.Point(2056, 2060)
        Me.chkCondiciones.Name = "chkCondiciones"
        Me.chkCondiciones.Size = New System.Drawing.Size(2064, 2068)
        Me.chkCondiciones.TabIndex = 2072
        Me.chkCondiciones.Text = "Acepto condiciones"
        Me.chkCondiciones.UseVisualStyleBackColor = True
        'Label12
        Me.Label12.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(2096, 2100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(2104, 2108)
        Me.Label12.TabIndex = 2112
        Me.Label12.Text = "Se puede menti en el "
        'lblCorreo
        Me.lblCorreo.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorreo.Location = New System.Drawing.Point(2132, 2136)
        Me.lblCorreo.Name = "lblCorreo"
        Me.lblCorreo.Size = New System.Drawing.Size(2140, 2144)
        Me.lblCorreo.TabIndex = 2148
        Me.lblCorreo.Text = "....."
        Me.lblCorreo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label18
        Me.Label18.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(2172, 2176)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(2180, 2184)
        Me.Label18.TabIndex = 2188
        Me.Label18.Text = resources.GetString("Label18.Text")
        'Label17
        Me.Label17.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(2208, 2212)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(2216, 2220)
        Me.Label17.TabIndex = 2224
        Me.Label17.Text = "base de donde se sacan los que se les envía"
        'Label16
        Me.Label16.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(2244, 2248)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(2252, 2256)
        Me.Label16.TabIndex = 2260
        Me.Label16.Text = "Utilice una licencia personal, no una licencia de terceros "
        'Label15
        Me.Label15.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(2280, 2284)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(2288, 2292)
        Me.Label15.TabIndex = 2296
        Me.Label15.Text = "Notas importantes: "
        'lblTiempoEspera
        Me.lblTiempoEspera.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTiempoEspera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTiempoEspera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTiempoEspera.Location = New System.Drawing.Point(2320, 2324)
        Me.lblTiempoEspera.Name = "lblTiempoEspera"
        Me.lblTiempoEspera.Size = New System.Drawing.Size(2328, 2332)
        Me.lblTiempoEspera.TabIndex = 2336
        Me.lblTiempoEspera.Text = "00:00:00"
        Me.lblTiempoEspera.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label13
        Me.Label13.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label13.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(2356, 2360)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(2364, 2368)
        Me.Label13.TabIndex = 2372
        Me.Label13.Text = "Tiempo de espera entre envíos:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblNumEnvios
        Me.lblNumEnvios.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumEnvios.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNumEnvios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumEnvios.Location = New System.Drawing.Point(2400, 2404)
        Me.lblNumEnvios.Name = "lblNumEnvios"
        Me.lblNumEnvios.Size = New System.Drawing.Size(2408, 2412)
        Me.lblNumEnvios.TabIndex = 2416
        Me.lblNumEnvios.Text = "0 / 0"
        Me.lblNumEnvios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label10
        Me.Label10.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(2436, 2440)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(2444, 2448)
        Me.Label10.TabIndex = 2452
        Me.Label10.Text = "Enviados:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label14
        Me.Label14.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label14.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(2472, 2476)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(2480, 2484)
        Me.Label14.TabIndex = 2488
        Me.Label14.Text = "Mensajes a enviar:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'fr_SeparacionH12
        Me.fr_SeparacionH12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH12.Location = New System.Drawing.Point(2496, 2500)
        Me.fr_SeparacionH12.Name = "fr_SeparacionH12"
        Me.fr_SeparacionH12.Size = New System.Drawing.Size(2504, 2508)
        Me.fr_SeparacionH12.TabIndex = 2512
        'frEspera
        Me.frEspera.BackColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.frEspera.Controls.Add(Me.lblCuentaEnvios)
        Me.frEspera.Controls.Add(Me.Label9)
        Me.frEspera.Controls.Add(Me.progreso)
        Me.frEspera.Location = New System.Drawing.Point(2528, 2532)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(2536, 2540)
        Me.frEspera.TabIndex = 2544
        Me.frEspera.Visible = False
        'lblCuentaEnvios
        Me.lblCuentaEnvios.AutoSize = True
        Me.lblCuentaEnvios.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular)
        Me.lblCuentaEnvios.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCuentaEnvios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCuentaEnvios.Location = New System.Drawing.Point(2568, 2572)
        Me.lblCuentaEnvios.Name = "lblCuentaEnvios"
        Me.lblCuentaEnvios.Size = New System.Drawing.Size(2576, 2580)
        Me.lblCuentaEnvios.TabIndex = 2584
        Me.lblCuentaEnvios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label9
        Me.Label9.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular)
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(2604, 2608)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(2612, 2616)
        Me.Label9.TabIndex = 2620
        Me.Label9.Text = "Envíos pendientes : "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'progreso
        Me.progreso.Location = New System.Drawing.Point(2628, 2632)
        Me.progreso.Name = "progreso"
        Me.progreso.Size = New System.Drawing.Size(2636, 2640)
        Me.progreso.TabIndex = 2644
        'ImagenTitulo
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(2656, 2660)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(2664, 2668)
        Me.ImagenTitulo.TabIndex = 2672
        Me.ImagenTitulo.UseVisualStyleBackColor = True
        'fr_botones
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.cmdEnviar)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(2692, 2696)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(2700, 2704)
        Me.fr_botones.TabIndex = 2708
        'cmdEnviar
        Me.cmdEnviar.BackColor = System.Drawing.Color.White
        Me.cmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviar.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviar.Image = CType(resources.GetObject("cmdEnviar.Image"), System.Drawing.Image)
        Me.cmdEnviar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnviar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviar.Location = New System.Drawing.Point(2740, 2744)
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Size = New System.Drawing.Size(2748, 2752)
        Me.cmdEnviar.TabIndex = 2756
        Me.cmdEnviar.Text = "Enviar"
        Me.cmdEnviar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviar.UseVisualStyleBackColor = True
        Me.cmdEnviar.Visible = False
        'cmd_Ayuda
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(2792, 2796)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(2800, 2804)
        Me.cmd_Ayuda.TabIndex = 2808
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = True
        Me.cmd_Ayuda.Visible = False
        'cmd_Salir
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(2864, 2868)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(2872, 2876)
        Me.cmd_Salir.TabIndex = 2880
        Me.cmd_Salir.Text = "Volver"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = True
        'Bandera
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(2896, 2900)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(2904, 2908)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 2916
        Me.Bandera.TabStop = False
        'lblTitulo
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(2940, 2944)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(2948, 2952)
        Me.lblTitulo.TabIndex = 2956
        Me.lblTitulo.Text = "Envío de Email"
        'frHijo
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.frHijo.Controls.Add(Me.frPedirUsuario)
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Location = New System.Drawing.Point(2972, 2976)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(2980, 2984)
        Me.frHijo.TabIndex = 2988
        'frPedirUsuario
        Me.frPedirUsuario.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.frPedirUsuario.Controls.Add(Me.Label19)
        Me.frPedirUsuario.Controls.Add(Me.Label8)
        Me.frPedirUsuario.Controls.Add(Me.cmdGuardar)
        Me.frPedirUsuario.Controls.Add(Me.Label7)
        Me.frPedirUsuario.Controls.Add(Me.txtContraseña)
        Me.frPedirUsuario.Controls.Add(Me.Label6)
        Me.frPedirUsuario.Controls.Add(Me.txtUsuario)
        Me.frPedirUsuario.Controls.Add(Me.Label5)
        Me.frPedirUsuario.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frPedirUsuario.Location = New System.Drawing.Point(3020, 3024)
        Me.frPedirUsuario.Name = "frPedirUsuario"
        Me.frPedirUsuario.Size = New System.Drawing.Size(3028, 3032)
        Me.frPedirUsuario.TabIndex = 3036
        Me.frPedirUsuario.Visible = False
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3048, 3052)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(3056, 3060)
        Me.Label19.TabIndex = 3064
        Me.Label19.Text = "Para evitar la limitación al máximo de emails se pueden crear menus de usuarios p" &
    "ara Office 365. Podeis darme acceso a ello, si me escribis a "
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3072, 3076)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(3080, 3084)
        Me.Label8.TabIndex = 3088
        Me.Label8.Text = "soporte@correo.example"
        'cmdGuardar
        Me.cmdGuardar.BackColor = System.Drawing.Color.White
        Me.cmdGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGuardar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGuardar.Location = New System.Drawing.Point(3104, 3108)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(3112, 3116)
        Me.cmdGuardar.TabIndex = 3120
        Me.cmdGuardar.Text = "Guardar "
        Me.cmdGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardar.UseVisualStyleBackColor = True
        'Label7
        Me.Label7.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3148, 3152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(3156, 3160)
        Me.Label7.TabIndex = 3164
        Me.Label7.Text = "Contraseña"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'txtContraseña
        Me.txtContraseña.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtContraseña.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContraseña.Location = New System.Drawing.Point(3192, 3196)
        Me.txtContraseña.Name = "txtContraseña"
        Me.txtContraseña.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtContraseña.Size = New System.Drawing.Size(3204, 3208)
        Me.txtContraseña.TabIndex = 3212
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3220, 3224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(3228, 3232)
        Me.Label6.TabIndex = 3236
        Me.Label6.Text = "Usuario"
        'txtUsuario
        Me.txtUsuario.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUsuario.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuario.Location = New System.Drawing.Point(3260, 3264)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(3268, 3272)
        Me.txtUsuario.TabIndex = 3276
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3284, 3288)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(3292, 3296)
        Me.Label5.TabIndex = 3300
        Me.Label5.Text = "Correo"
        'Panel2
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtAsunto)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(3316, 3320)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(3324, 3328)
        Me.Panel2.TabIndex = 3332
        'Panel3
        Me.Panel3.Controls.Add(Me.cmdBorrarArchivo)
        Me.Panel3.Controls.Add(Me.txtMensaje)
        Me.Panel3.Controls.Add(Me.lblNomAdjuntos)
        Me.Panel3.Controls.Add(Me.cmdAdjuntarArchivo)
        Me.Panel3.Location = New System.Drawing.Point(3336, 3340)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(3344, 3348)
        Me.Panel3.TabIndex = 3352
        'cmdBorrarArchivo
        Me.cmdBorrarArchivo.BackColor = System.Drawing.Color.White
        Me.cmdBorrarArchivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBorrarArchivo.Image = CType(resources.GetObject("cmdBorrarArchivo.Image"), System.Drawing.Image)
        Me.cmdBorrarArchivo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBorrarArchivo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBorrarArchivo.Location = New System.Drawing.Point(3368, 3372)
        Me.cmdBorrarArchivo.Name = "cmdBorrarArchivo"
        Me.cmdBorrarArchivo.Size = New System.Drawing.Size(3376, 3380)
        Me.cmdBorrarArchivo.TabIndex = 3384
        Me.cmdBorrarArchivo.Text = "Borrar Anexos"
        Me.cmdBorrarArchivo.UseVisualStyleBackColor = True
        Me.cmdBorrarArchivo.Visible = False
        'txtMensaje
        Me.txtMensaje.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMensaje.Location = New System.Drawing.Point(3400, 3404)
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.Size = New System.Drawing.Size(3412, 3416)
        Me.txtMensaje.TabIndex = 3420
        'lblNomAdjuntos
        Me.lblNomAdjuntos.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomAdjuntos.Location = New System.Drawing.Point(3440, 3444)
        Me.lblNomAdjuntos.Name = "lblNomAdjuntos"
        Me.lblNomAdjuntos.Size = New System.Drawing.Size(3448, 3452)
        Me.lblNomAdjuntos.TabIndex = 3456
        'cmdAdjuntarArchivo
        Me.cmdAdjuntarArchivo.BackColor = System.Drawing.Color.White
        Me.cmdAdjuntarArchivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdjuntarArchivo.Image = CType(resources.GetObject("cmdAdjuntarArchivo.Image"), System.Drawing.Image)
        Me.cmdAdjuntarArchivo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdjuntarArchivo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAdjuntarArchivo.Location = New System.Drawing.Point(3472, 3476)
        Me.cmdAdjuntarArchivo.Name = "cmdAdjuntarArchivo"
        Me.cmdAdjuntarArchivo.Size = New System.Drawing.Size(3480, 3484)
        Me.cmdAdjuntarArchivo.TabIndex = 3488
        Me.cmdAdjuntarArchivo.Text = "Adjuntar "
        Me.cmdAdjuntarArchivo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAdjuntarArchivo.UseVisualStyleBackColor = True
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3520, 3524)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(3528, 3532)
        Me.Label3.TabIndex = 3536
        Me.Label3.Text = "Mensaje"
        'txtAsunto
        Me.txtAsunto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAsunto.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAsunto.Location = New System.Drawing.Point(3560, 3564)
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.Size = New System.Drawing.Size(3568, 3572)
        Me.txtAsunto.TabIndex = 3576
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3600, 3604)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(3608, 3612)
        Me.Label4.TabIndex = 3616
        Me.Label4.Text = "Asunto"
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Panel1.Controls.Add(Me.txtNomRemitente)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtDirecciones)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.txtRemitente)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(3632, 3636)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(3640, 3644)
        Me.Panel1.TabIndex = 3648
        'txtNomRemitente
        Me.txtNomRemitente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNomRemitente.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomRemitente.Location = New System.Drawing.Point(3672, 3676)
        Me.txtNomRemitente.Name = "txtNomRemitente"
        Me.txtNomRemitente.Size = New System.Drawing.Size(3680, 3684)
        Me.txtNomRemitente.TabIndex = 3688
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3712, 3716)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(3720, 3724)
        Me.Label11.TabIndex = 3728
        Me.Label11.Text = "Nombre Remitente"
        'txtDirecciones
        Me.txtDirecciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDirecciones.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirecciones.Location = New System.Drawing.Point(3752, 3756)
        Me.txtDirecciones.Multiline = True
        Me.txtDirecciones.Name = "txtDirecciones"
        Me.txtDirecciones.ReadOnly = True
        Me.txtDirecciones.Size = New System.Drawing.Size(3768, 3772)
        Me.txtDirecciones.TabIndex = 3776
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3800, 3804)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(3808, 3812)
        Me.Label2.TabIndex = 3816
        Me.Label2.Text = "Direcciones "
        'Button1
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(3832, 3836)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(3840, 3844)
        Me.Button1.TabIndex = 3848
        Me.Button1.Text = "Remitente"
        Me.Button1.UseVisualStyleBackColor = True
        'txtRemitente
        Me.txtRemitente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemitente.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemitente.Location = New System.Drawing.Point(3876, 3880)
        Me.txtRemitente.Name = "txtRemitente"
        Me.txtRemitente.ReadOnly = True
        Me.txtRemitente.Size = New System.Drawing.Size(3888, 3892)
        Me.txtRemitente.TabIndex = 3896
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(My.Resources.fuente, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3920, 3924)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(3928, 3932)
        Me.Label1.TabIndex = 3936
        Me.Label1.Text = "Correo Saliente"
        'fr_SeparacionH1
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(3940, 3944)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(3948, 3952)
        Me.fr_SeparacionH1.TabIndex = 3956
        'OpenFileDialog1
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        'tmrEspera
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 1000
        'tmrEnvios
        Me.tmrEnvios.Interval = 25200000
        'tmrAdvertencias
        Me.tmrAdvertencias.Interval = 400
        'BotonAyuda1
        Me.BotonAyuda1.Location = New System.Drawing.Point(3976, 3980)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(3984, 3988)
        Me.BotonAyuda1.TabIndex = 3992
        Me.BotonAyuda1.WebAyuda = "https://www.soporte.example/ayuda/envio"
        'frmEnvio
        Me.AutoScaleDimensions = New System.Drawing.SizeF(3996.0!, 4000.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(4008, 4012)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(4016, 4020)
        Me.Name = "frmEnvio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Envio de Email Masivo"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.frConfirmacionEnvio.ResumeLayout(False)
        Me.frAdvertencias.ResumeLayout(False)
        Me.frAdvertencias.PerformLayout()
        Me.frEspera.ResumeLayout(False)
        Me.frEspera.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
        Me.frPedirUsuario.ResumeLayout(False)
        Me.frPedirUsuario.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
