Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Principal))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.lblDll = New System.Windows.Forms.Label()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.fm_boton = New System.Windows.Forms.Panel()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.lblMensajeEliminar = New System.Windows.Forms.Label()
        Me.cmdContConfi = New System.Windows.Forms.Button()
        Me.cmdSMS = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me._newButton2 = New System.Windows.Forms.Button()
        Me.cmdRecuperar = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdUltimo = New System.Windows.Forms.Button()
        Me.cmdWhatsApp = New System.Windows.Forms.Button()
        Me.cmdSiguiente = New System.Windows.Forms.Button()
        Me.cmdEmail = New System.Windows.Forms.Button()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.cmdCitasPendientes = New System.Windows.Forms.Button()
        Me.cmdPrimero = New System.Windows.Forms.Button()
        Me.cmdMascota = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me._childPanel2 = New System.Windows.Forms.Panel()
        Me.rbExtranjero = New System.Windows.Forms.RadioButton()
        Me.rbNacional = New System.Windows.Forms.RadioButton()
        Me.FrameDeposito = New System.Windows.Forms.Panel()
        Me.lblSaldoDinDep = New System.Windows.Forms.Label()
        Me.lblDinDepActivado = New System.Windows.Forms.Label()
        Me.cmdCancelarDinDep = New System.Windows.Forms.Button()
        Me.cmdAceptarDinDep = New System.Windows.Forms.Button()
        Me.lbl_desactivar = New System.Windows.Forms.Label()
        Me.lbl_depositodisponible = New System.Windows.Forms.Label()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.lbl_intro = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PanelCitas = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.cmdCerrarCitas = New System.Windows.Forms.Button()
        Me.gridResumen = New System.Windows.Forms.DataGridView()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Servicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Duracion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numcita = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.enviarsms = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkSMS = New System.Windows.Forms.CheckBox()
        Me.chkWA = New System.Windows.Forms.CheckBox()
        Me.txtPiso = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPuerta = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.imgWA = New System.Windows.Forms.PictureBox()
        Me.frModObsCaja = New System.Windows.Forms.Panel()
        Me.frModObs = New System.Windows.Forms.Panel()
        Me.txtobs = New System.Windows.Forms.TextBox()
        Me.cmdCancelarMod = New System.Windows.Forms.Button()
        Me.cmdAceptarMod = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.txtDescuento = New System.Windows.Forms.MaskedTextBox()
        Me.cmdNuevaObservacion = New System.Windows.Forms.Button()
        Me.cmdModificarObservacion = New System.Windows.Forms.Button()
        Me.lb_Observaciones = New System.Windows.Forms.DataGridView()
        Me.picFoto = New System.Windows.Forms.PictureBox()
        Me.ch_Etiquetas = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.dpFechaAlta = New System.Windows.Forms.DateTimePicker()
        Me.cbSexo = New System.Windows.Forms.ComboBox()
        Me.dpCumpleaños = New System.Windows.Forms.DateTimePicker()
        Me.txtNIF = New System.Windows.Forms.TextBox()
        Me.txtUltimaVisita = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtTarjeta = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAtendidoPor = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRecomendadoPor = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTlfFijo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPoblacion = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTlfMovil = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdBonos = New System.Windows.Forms.Button()
        Me.cmdHistorialClinico = New System.Windows.Forms.Button()
        Me.cmdFichaTecnica = New System.Windows.Forms.Button()
        Me.cmdHistorico = New System.Windows.Forms.Button()
        Me.cmddeposito = New System.Windows.Forms.Button()
        Me.grid_Clientes = New System.Windows.Forms.DataGridView()
        Me.CodigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Apellidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtapellidos = New System.Windows.Forms.TextBox()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtcodigo = New System.Windows.Forms.TextBox()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me._components)
        Me.fr_cabecera.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.fm_boton.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._childPanel2.SuspendLayout()
        Me.FrameDeposito.SuspendLayout()
        Me.PanelCitas.SuspendLayout()
        CType(Me.gridResumen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgWA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frModObsCaja.SuspendLayout()
        Me.frModObs.SuspendLayout()
        CType(Me.lb_Observaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me._childPanel2)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        resources.ApplyResources(Me.Frame4, "Frame4")
        Me.Frame4.Name = "Frame4"
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lbIdiomas, "lbIdiomas")
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.Items.AddRange(New Object() {resources.GetString("lbIdiomas.Items"), resources.GetString("lbIdiomas.Items1"), resources.GetString("lbIdiomas.Items2"), resources.GetString("lbIdiomas.Items3"), resources.GetString("lbIdiomas.Items4"), resources.GetString("lbIdiomas.Items5"), resources.GetString("lbIdiomas.Items6")})
        Me.lbIdiomas.Name = "lbIdiomas"
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.fr_Zoom4, "fr_Zoom4")
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.fr_Zoom3, "fr_Zoom3")
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.fr_Zoom2, "fr_Zoom2")
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.fr_Zoom1, "fr_Zoom1")
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, "ImagenTitulo")
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.lblDll)
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.fm_boton)
        Me.fr_botones.Controls.Add(Me.cmdContConfi)
        Me.fr_botones.Controls.Add(Me.cmdSMS)
        Me.fr_botones.Controls.Add(Me.cmdEliminar)
        Me.fr_botones.Controls.Add(Me.cmdBuscar)
        Me.fr_botones.Controls.Add(Me._newButton2)
        Me.fr_botones.Controls.Add(Me.cmdRecuperar)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdUltimo)
        Me.fr_botones.Controls.Add(Me.cmdWhatsApp)
        Me.fr_botones.Controls.Add(Me.cmdSiguiente)
        Me.fr_botones.Controls.Add(Me.cmdEmail)
        Me.fr_botones.Controls.Add(Me.cmdAnterior)
        Me.fr_botones.Controls.Add(Me.cmdCitasPendientes)
        Me.fr_botones.Controls.Add(Me.cmdPrimero)
        Me.fr_botones.Controls.Add(Me.cmdMascota)
        resources.ApplyResources(Me.fr_botones, "fr_botones")
        Me.fr_botones.Name = "fr_botones"
        '
        'lblDll
        '
        resources.ApplyResources(Me.lblDll, "lblDll")
        Me.lblDll.Name = "lblDll"
        '
        'BotonAyuda1
        '
        resources.ApplyResources(Me.BotonAyuda1, "BotonAyuda1")
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.WebAyuda = "https://help.example/wiki/doku.php?id=fichero"
        '
        'fm_boton
        '
        Me.fm_boton.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fm_boton.Controls.Add(Me.cmdCancelar)
        Me.fm_boton.Controls.Add(Me.cmdAceptar)
        Me.fm_boton.Controls.Add(Me.lblMensajeEliminar)
        resources.ApplyResources(Me.fm_boton, "fm_boton")
        Me.fm_boton.Name = "fm_boton"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdCancelar, "cmdCancelar")
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdAceptar, "cmdAceptar")
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'lblMensajeEliminar
        '
        Me.lblMensajeEliminar.ForeColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.lblMensajeEliminar, "lblMensajeEliminar")
        Me.lblMensajeEliminar.Name = "lblMensajeEliminar"
        '
        'cmdContConfi
        '
        Me.cmdContConfi.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdContConfi, "cmdContConfi")
        Me.cmdContConfi.Name = "cmdContConfi"
        Me.cmdContConfi.UseVisualStyleBackColor = False
        '
        'cmdSMS
        '
        Me.cmdSMS.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdSMS, "cmdSMS")
        Me.cmdSMS.Name = "cmdSMS"
        Me.cmdSMS.UseVisualStyleBackColor = False
        '
        'cmdEliminar
        '
        Me.cmdEliminar.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdEliminar, "cmdEliminar")
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.UseVisualStyleBackColor = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdBuscar, "cmdBuscar")
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'cmdNuevo
        '
        Me._newButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me._newButton2, "cmdNuevo")
        Me._newButton2.Name = "cmdNuevo"
        Me._newButton2.UseVisualStyleBackColor = False
        '
        'cmdRecuperar
        '
        Me.cmdRecuperar.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdRecuperar, "cmdRecuperar")
        Me.cmdRecuperar.Name = "cmdRecuperar"
        Me.cmdRecuperar.UseVisualStyleBackColor = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmd_Ayuda, "cmd_Ayuda")
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdUltimo
        '
        Me.cmdUltimo.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdUltimo, "cmdUltimo")
        Me.cmdUltimo.Name = "cmdUltimo"
        Me.cmdUltimo.UseVisualStyleBackColor = False
        '
        'cmdWhatsApp
        '
        Me.cmdWhatsApp.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdWhatsApp, "cmdWhatsApp")
        Me.cmdWhatsApp.Name = "cmdWhatsApp"
        Me.cmdWhatsApp.UseVisualStyleBackColor = False
        '
        'cmdSiguiente
        '
        Me.cmdSiguiente.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdSiguiente, "cmdSiguiente")
        Me.cmdSiguiente.Name = "cmdSiguiente"
        Me.cmdSiguiente.UseVisualStyleBackColor = False
        '
        'cmdEmail
        '
        Me.cmdEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdEmail, "cmdEmail")
        Me.cmdEmail.Name = "cmdEmail"
        Me.cmdEmail.UseVisualStyleBackColor = False
        '
        'cmdAnterior
        '
        Me.cmdAnterior.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdAnterior, "cmdAnterior")
        Me.cmdAnterior.Name = "cmdAnterior"
        Me.cmdAnterior.UseVisualStyleBackColor = False
        '
        'cmdCitasPendientes
        '
        Me.cmdCitasPendientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdCitasPendientes, "cmdCitasPendientes")
        Me.cmdCitasPendientes.Name = "cmdCitasPendientes"
        Me.cmdCitasPendientes.UseVisualStyleBackColor = False
        '
        'cmdPrimero
        '
        Me.cmdPrimero.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdPrimero, "cmdPrimero")
        Me.cmdPrimero.Name = "cmdPrimero"
        Me.cmdPrimero.UseVisualStyleBackColor = False
        '
        'cmdMascota
        '
        Me.cmdMascota.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdMascota, "cmdMascota")
        Me.cmdMascota.Name = "cmdMascota"
        Me.cmdMascota.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, "Bandera")
        Me.Bandera.Name = "Bandera"
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = "lblTitulo"
        '
        'frHijo
        '
        Me._childPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(66, Byte), Integer))
        Me._childPanel2.Controls.Add(Me.rbExtranjero)
        Me._childPanel2.Controls.Add(Me.rbNacional)
        Me._childPanel2.Controls.Add(Me.FrameDeposito)
        Me._childPanel2.Controls.Add(Me.Label22)
        Me._childPanel2.Controls.Add(Me.PanelCitas)
        Me._childPanel2.Controls.Add(Me.chkSMS)
        Me._childPanel2.Controls.Add(Me.chkWA)
        Me._childPanel2.Controls.Add(Me.txtPiso)
        Me._childPanel2.Controls.Add(Me.Label7)
        Me._childPanel2.Controls.Add(Me.txtPuerta)
        Me._childPanel2.Controls.Add(Me.Label1)
        Me._childPanel2.Controls.Add(Me.txtNumero)
        Me._childPanel2.Controls.Add(Me.Label25)
        Me._childPanel2.Controls.Add(Me.imgWA)
        Me._childPanel2.Controls.Add(Me.frModObsCaja)
        Me._childPanel2.Controls.Add(Me.txtObservaciones)
        Me._childPanel2.Controls.Add(Me.txtDescuento)
        Me._childPanel2.Controls.Add(Me.cmdNuevaObservacion)
        Me._childPanel2.Controls.Add(Me.cmdModificarObservacion)
        Me._childPanel2.Controls.Add(Me.lb_Observaciones)
        Me._childPanel2.Controls.Add(Me.picFoto)
        Me._childPanel2.Controls.Add(Me.ch_Etiquetas)
        Me._childPanel2.Controls.Add(Me.Label23)
        Me._childPanel2.Controls.Add(Me.dpFechaAlta)
        Me._childPanel2.Controls.Add(Me.cbSexo)
        Me._childPanel2.Controls.Add(Me.dpCumpleaños)
        Me._childPanel2.Controls.Add(Me.txtNIF)
        Me._childPanel2.Controls.Add(Me.txtUltimaVisita)
        Me._childPanel2.Controls.Add(Me.Label20)
        Me._childPanel2.Controls.Add(Me.Label21)
        Me._childPanel2.Controls.Add(Me.Label18)
        Me._childPanel2.Controls.Add(Me.Label19)
        Me._childPanel2.Controls.Add(Me.txtTarjeta)
        Me._childPanel2.Controls.Add(Me.Label16)
        Me._childPanel2.Controls.Add(Me.txtAtendidoPor)
        Me._childPanel2.Controls.Add(Me.Label17)
        Me._childPanel2.Controls.Add(Me.Label9)
        Me._childPanel2.Controls.Add(Me.txtRecomendadoPor)
        Me._childPanel2.Controls.Add(Me.Label15)
        Me._childPanel2.Controls.Add(Me.txtTlfFijo)
        Me._childPanel2.Controls.Add(Me.Label13)
        Me._childPanel2.Controls.Add(Me.txtCP)
        Me._childPanel2.Controls.Add(Me.Label14)
        Me._childPanel2.Controls.Add(Me.txtProvincia)
        Me._childPanel2.Controls.Add(Me.Label11)
        Me._childPanel2.Controls.Add(Me.txtPoblacion)
        Me._childPanel2.Controls.Add(Me.Label12)
        Me._childPanel2.Controls.Add(Me.txtDireccion)
        Me._childPanel2.Controls.Add(Me.Label10)
        Me._childPanel2.Controls.Add(Me.txtEmail)
        Me._childPanel2.Controls.Add(Me.Label8)
        Me._childPanel2.Controls.Add(Me.txtTlfMovil)
        Me._childPanel2.Controls.Add(Me.Label6)
        Me._childPanel2.Controls.Add(Me.Panel1)
        Me._childPanel2.Controls.Add(Me.txtapellidos)
        Me._childPanel2.Controls.Add(Me.txtnombre)
        Me._childPanel2.Controls.Add(Me.Label2)
        Me._childPanel2.Controls.Add(Me.txtcodigo)
        Me._childPanel2.Controls.Add(Me.fr_SeparacionH1)
        Me._childPanel2.Controls.Add(Me.Label4)
        Me._childPanel2.Controls.Add(Me.lblCodigo)
        resources.ApplyResources(Me._childPanel2, "frHijo")
        Me._childPanel2.Name = "frHijo"
        '
        'rbExtranjero
        '
        resources.ApplyResources(Me.rbExtranjero, "rbExtranjero")
        Me.rbExtranjero.Name = "rbExtranjero"
        Me.rbExtranjero.UseVisualStyleBackColor = True
        '
        'rbNacional
        '
        resources.ApplyResources(Me.rbNacional, "rbNacional")
        Me.rbNacional.Checked = True
        Me.rbNacional.Name = "rbNacional"
        Me.rbNacional.TabStop = True
        Me.rbNacional.UseVisualStyleBackColor = True
        '
        'FrameDeposito
        '
        Me.FrameDeposito.BackColor = System.Drawing.Color.Silver
        Me.FrameDeposito.Controls.Add(Me.lblSaldoDinDep)
        Me.FrameDeposito.Controls.Add(Me.lblDinDepActivado)
        Me.FrameDeposito.Controls.Add(Me.cmdCancelarDinDep)
        Me.FrameDeposito.Controls.Add(Me.cmdAceptarDinDep)
        Me.FrameDeposito.Controls.Add(Me.lbl_desactivar)
        Me.FrameDeposito.Controls.Add(Me.lbl_depositodisponible)
        Me.FrameDeposito.Controls.Add(Me.lblCliente)
        Me.FrameDeposito.Controls.Add(Me.lbl_intro)
        resources.ApplyResources(Me.FrameDeposito, "FrameDeposito")
        Me.FrameDeposito.Name = "FrameDeposito"
        '
        'lblSaldoDinDep
        '
        resources.ApplyResources(Me.lblSaldoDinDep, "lblSaldoDinDep")
        Me.lblSaldoDinDep.Name = "lblSaldoDinDep"
        '
        'lblDinDepActivado
        '
        resources.ApplyResources(Me.lblDinDepActivado, "lblDinDepActivado")
        Me.lblDinDepActivado.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDinDepActivado.Name = "lblDinDepActivado"
        '
        'cmdCancelarDinDep
        '
        Me.cmdCancelarDinDep.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdCancelarDinDep, "cmdCancelarDinDep")
        Me.cmdCancelarDinDep.Name = "cmdCancelarDinDep"
        Me.cmdCancelarDinDep.UseVisualStyleBackColor = False
        '
        'cmdAceptarDinDep
        '
        Me.cmdAceptarDinDep.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAceptarDinDep, "cmdAceptarDinDep")
        Me.cmdAceptarDinDep.Name = "cmdAceptarDinDep"
        Me.cmdAceptarDinDep.UseVisualStyleBackColor = False
        '
        'lbl_desactivar
        '
        resources.ApplyResources(Me.lbl_desactivar, "lbl_desactivar")
        Me.lbl_desactivar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_desactivar.Name = "lbl_desactivar"
        '
        'lbl_depositodisponible
        '
        resources.ApplyResources(Me.lbl_depositodisponible, "lbl_depositodisponible")
        Me.lbl_depositodisponible.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_depositodisponible.Name = "lbl_depositodisponible"
        '
        'lblCliente
        '
        resources.ApplyResources(Me.lblCliente, "lblCliente")
        Me.lblCliente.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCliente.Name = "lblCliente"
        '
        'lbl_intro
        '
        resources.ApplyResources(Me.lbl_intro, "lbl_intro")
        Me.lbl_intro.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_intro.Name = "lbl_intro"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label22.Name = "Label22"
        '
        'PanelCitas
        '
        Me.PanelCitas.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.PanelCitas.Controls.Add(Me.Label28)
        Me.PanelCitas.Controls.Add(Me.Label26)
        Me.PanelCitas.Controls.Add(Me.dtpHasta)
        Me.PanelCitas.Controls.Add(Me.dtpDesde)
        Me.PanelCitas.Controls.Add(Me.cmdCerrarCitas)
        Me.PanelCitas.Controls.Add(Me.gridResumen)
        Me.PanelCitas.Controls.Add(Me.Label27)
        resources.ApplyResources(Me.PanelCitas, "PanelCitas")
        Me.PanelCitas.Name = "PanelCitas"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Name = "Label28"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Name = "Label26"
        '
        'dtpHasta
        '
        resources.ApplyResources(Me.dtpHasta, "dtpHasta")
        Me.dtpHasta.Name = "dtpHasta"
        '
        'dtpDesde
        '
        resources.ApplyResources(Me.dtpDesde, "dtpDesde")
        Me.dtpDesde.Name = "dtpDesde"
        '
        'cmdCerrarCitas
        '
        Me.cmdCerrarCitas.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdCerrarCitas, "cmdCerrarCitas")
        Me.cmdCerrarCitas.Name = "cmdCerrarCitas"
        Me.cmdCerrarCitas.UseVisualStyleBackColor = False
        '
        'gridResumen
        '
        Me.gridResumen.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.gridResumen.AllowUserToAddRows = False
        Me.gridResumen.AllowUserToDeleteRows = False
        Me.gridResumen.AllowUserToResizeColumns = False
        Me.gridResumen.AllowUserToResizeRows = False
        Me.gridResumen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.gridResumen.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridResumen.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font(CType(resources.GetObject("DataGridViewCellStyle1.Font"), System.Drawing.Font), System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridResumen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.gridResumen, "gridResumen")
        Me.gridResumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridResumen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fecha, Me.Hora, Me.Empleado, Me.Servicio, Me.Duracion, Me.numcita, Me.enviarsms})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font(CType(resources.GetObject("DataGridViewCellStyle2.Font"), System.Drawing.Font), System.Drawing.FontStyle.Regular)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridResumen.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridResumen.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridResumen.Name = "gridResumen"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle3.Font = New System.Drawing.Font(CType(resources.GetObject("DataGridViewCellStyle3.Font"), System.Drawing.Font), System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.NullValue = Nothing
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridResumen.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gridResumen.RowHeadersVisible = False
        Me.gridResumen.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.gridResumen.RowTemplate.Height = 20
        Me.gridResumen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Fecha
        '
        Me.Fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Fecha.DataPropertyName = "sgfecha"
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Fecha.DefaultCellStyle = DataGridViewCellStyle4
        Me.Fecha.FillWeight = 110.0!
        resources.ApplyResources(Me.Fecha, "Fecha")
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        '
        'Hora
        '
        Me.Hora.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Hora.DataPropertyName = "sghora"
        DataGridViewCellStyle5.Format = "HH:mm"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Hora.DefaultCellStyle = DataGridViewCellStyle5
        Me.Hora.FillWeight = 70.0!
        resources.ApplyResources(Me.Hora, "Hora")
        Me.Hora.Name = "Hora"
        Me.Hora.ReadOnly = True
        '
        'Empleado
        '
        Me.Empleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Empleado.DataPropertyName = "Empleado"
        resources.ApplyResources(Me.Empleado, "Empleado")
        Me.Empleado.Name = "Empleado"
        Me.Empleado.ReadOnly = True
        '
        'Servicio
        '
        Me.Servicio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Servicio.FillWeight = 107.0!
        resources.ApplyResources(Me.Servicio, "Servicio")
        Me.Servicio.Name = "Servicio"
        Me.Servicio.ReadOnly = True
        '
        'Duracion
        '
        Me.Duracion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Duracion.FillWeight = 70.0!
        resources.ApplyResources(Me.Duracion, "Duracion")
        Me.Duracion.Name = "Duracion"
        Me.Duracion.ReadOnly = True
        '
        'numcita
        '
        Me.numcita.DataPropertyName = "sgticket"
        Me.numcita.FillWeight = 70.0!
        resources.ApplyResources(Me.numcita, "numcita")
        Me.numcita.Name = "numcita"
        Me.numcita.ReadOnly = True
        '
        'enviarsms
        '
        Me.enviarsms.DataPropertyName = "enviarsms"
        resources.ApplyResources(Me.enviarsms, "enviarsms")
        Me.enviarsms.Name = "enviarsms"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Name = "Label27"
        '
        'chkSMS
        '
        resources.ApplyResources(Me.chkSMS, "chkSMS")
        Me.chkSMS.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkSMS.Name = "chkSMS"
        Me.chkSMS.UseVisualStyleBackColor = True
        '
        'chkWA
        '
        resources.ApplyResources(Me.chkWA, "chkWA")
        Me.chkWA.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkWA.Name = "chkWA"
        Me.chkWA.UseVisualStyleBackColor = True
        '
        'txtPiso
        '
        Me.txtPiso.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPiso, "txtPiso")
        Me.txtPiso.Name = "txtPiso"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'txtPuerta
        '
        Me.txtPuerta.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPuerta, "txtPuerta")
        Me.txtPuerta.Name = "txtPuerta"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'txtNumero
        '
        Me.txtNumero.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtNumero, "txtNumero")
        Me.txtNumero.Name = "txtNumero"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Name = "Label25"
        '
        'imgWA
        '
        resources.ApplyResources(Me.imgWA, "imgWA")
        Me.imgWA.Name = "imgWA"
        Me.imgWA.TabStop = False
        '
        'frModObsCaja
        '
        Me.frModObsCaja.Controls.Add(Me.frModObs)
        Me.frModObsCaja.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.frModObsCaja, "frModObsCaja")
        Me.frModObsCaja.Name = "frModObsCaja"
        '
        'frModObs
        '
        Me.frModObs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frModObs.Controls.Add(Me.txtobs)
        Me.frModObs.Controls.Add(Me.cmdCancelarMod)
        Me.frModObs.Controls.Add(Me.cmdAceptarMod)
        Me.frModObs.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.frModObs, "frModObs")
        Me.frModObs.Name = "frModObs"
        '
        'txtobs
        '
        Me.txtobs.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtobs, "txtobs")
        Me.txtobs.Name = "txtobs"
        '
        'cmdCancelarMod
        '
        Me.cmdCancelarMod.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdCancelarMod, "cmdCancelarMod")
        Me.cmdCancelarMod.Name = "cmdCancelarMod"
        Me.cmdCancelarMod.UseVisualStyleBackColor = False
        '
        'cmdAceptarMod
        '
        Me.cmdAceptarMod.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdAceptarMod, "cmdAceptarMod")
        Me.cmdAceptarMod.Name = "cmdAceptarMod"
        Me.cmdAceptarMod.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Name = "Label3"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtObservaciones, "txtObservaciones")
        Me.txtObservaciones.Name = "txtObservaciones"
        '
        'txtDescuento
        '
        Me.txtDescuento.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtDescuento, "txtDescuento")
        Me.txtDescuento.Name = "txtDescuento"
        '
        'cmdNuevaObservacion
        '
        Me.cmdNuevaObservacion.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdNuevaObservacion, "cmdNuevaObservacion")
        Me.cmdNuevaObservacion.Name = "cmdNuevaObservacion"
        Me.cmdNuevaObservacion.UseVisualStyleBackColor = False
        '
        'cmdModificarObservacion
        '
        Me.cmdModificarObservacion.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdModificarObservacion, "cmdModificarObservacion")
        Me.cmdModificarObservacion.Name = "cmdModificarObservacion"
        Me.cmdModificarObservacion.UseVisualStyleBackColor = False
        '
        'lb_Observaciones
        '
        Me.lb_Observaciones.BackgroundColor = System.Drawing.Color.White
        Me.lb_Observaciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lb_Observaciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.lb_Observaciones.GridColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lb_Observaciones, "lb_Observaciones")
        Me.lb_Observaciones.Name = "lb_Observaciones"
        '
        'picFoto
        '
        Me.picFoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picFoto, "picFoto")
        Me.picFoto.Name = "picFoto"
        Me.picFoto.TabStop = False
        '
        'ch_Etiquetas
        '
        resources.ApplyResources(Me.ch_Etiquetas, "ch_Etiquetas")
        Me.ch_Etiquetas.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ch_Etiquetas.Name = "ch_Etiquetas"
        Me.ch_Etiquetas.UseVisualStyleBackColor = True
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label23.Name = "Label23"
        '
        'dpFechaAlta
        '
        resources.ApplyResources(Me.dpFechaAlta, "dpFechaAlta")
        Me.dpFechaAlta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpFechaAlta.Name = "dpFechaAlta"
        '
        'cbSexo
        '
        resources.ApplyResources(Me.cbSexo, "cbSexo")
        Me.cbSexo.FormattingEnabled = True
        Me.cbSexo.Items.AddRange(New Object() {resources.GetString("cbSexo.Items"), resources.GetString("cbSexo.Items1")})
        Me.cbSexo.Name = "cbSexo"
        '
        'dpCumpleaños
        '
        resources.ApplyResources(Me.dpCumpleaños, "dpCumpleaños")
        Me.dpCumpleaños.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpCumpleaños.Name = "dpCumpleaños"
        '
        'txtNIF
        '
        Me.txtNIF.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtNIF, "txtNIF")
        Me.txtNIF.Name = "txtNIF"
        '
        'txtUltimaVisita
        '
        Me.txtUltimaVisita.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtUltimaVisita, "txtUltimaVisita")
        Me.txtUltimaVisita.Name = "txtUltimaVisita"
        Me.txtUltimaVisita.ReadOnly = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label21.Name = "Label21"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label19.Name = "Label19"
        '
        'txtTarjeta
        '
        Me.txtTarjeta.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtTarjeta, "txtTarjeta")
        Me.txtTarjeta.Name = "txtTarjeta"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label16.Name = "Label16"
        '
        'txtAtendidoPor
        '
        Me.txtAtendidoPor.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtAtendidoPor, "txtAtendidoPor")
        Me.txtAtendidoPor.Name = "txtAtendidoPor"
        Me.txtAtendidoPor.ReadOnly = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label17.Name = "Label17"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Name = "Label9"
        '
        'txtRecomendadoPor
        '
        Me.txtRecomendadoPor.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtRecomendadoPor, "txtRecomendadoPor")
        Me.txtRecomendadoPor.Name = "txtRecomendadoPor"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label15.Name = "Label15"
        '
        'txtTlfFijo
        '
        Me.txtTlfFijo.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtTlfFijo, "txtTlfFijo")
        Me.txtTlfFijo.Name = "txtTlfFijo"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label13.Name = "Label13"
        '
        'txtCP
        '
        Me.txtCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtCP, "txtCP")
        Me.txtCP.Name = "txtCP"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label14.Name = "Label14"
        '
        'txtProvincia
        '
        Me.txtProvincia.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtProvincia, "txtProvincia")
        Me.txtProvincia.Name = "txtProvincia"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.Name = "Label11"
        '
        'txtPoblacion
        '
        Me.txtPoblacion.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPoblacion, "txtPoblacion")
        Me.txtPoblacion.Name = "txtPoblacion"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label12.Name = "Label12"
        '
        'txtDireccion
        '
        Me.txtDireccion.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtDireccion, "txtDireccion")
        Me.txtDireccion.Name = "txtDireccion"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.Name = "Label10"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Name = "Label8"
        '
        'txtTlfMovil
        '
        Me.txtTlfMovil.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtTlfMovil, "txtTlfMovil")
        Me.txtTlfMovil.Name = "txtTlfMovil"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Name = "Label6"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.cmdBonos)
        Me.Panel1.Controls.Add(Me.cmdHistorialClinico)
        Me.Panel1.Controls.Add(Me.cmdFichaTecnica)
        Me.Panel1.Controls.Add(Me.cmdHistorico)
        Me.Panel1.Controls.Add(Me.cmddeposito)
        Me.Panel1.Controls.Add(Me.grid_Clientes)
        Me.Panel1.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'cmdBonos
        '
        Me.cmdBonos.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdBonos, "cmdBonos")
        Me.cmdBonos.Name = "cmdBonos"
        Me.cmdBonos.UseVisualStyleBackColor = False
        '
        'cmdHistorialClinico
        '
        Me.cmdHistorialClinico.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdHistorialClinico, "cmdHistorialClinico")
        Me.cmdHistorialClinico.Name = "cmdHistorialClinico"
        Me.cmdHistorialClinico.UseVisualStyleBackColor = False
        '
        'cmdFichaTecnica
        '
        Me.cmdFichaTecnica.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdFichaTecnica, "cmdFichaTecnica")
        Me.cmdFichaTecnica.Name = "cmdFichaTecnica"
        Me.cmdFichaTecnica.UseVisualStyleBackColor = False
        '
        'cmdHistorico
        '
        Me.cmdHistorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmdHistorico, "cmdHistorico")
        Me.cmdHistorico.Name = "cmdHistorico"
        Me.cmdHistorico.UseVisualStyleBackColor = False
        '
        'cmddeposito
        '
        Me.cmddeposito.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(91, Byte), Integer))
        resources.ApplyResources(Me.cmddeposito, "cmddeposito")
        Me.cmddeposito.Name = "cmddeposito"
        Me.cmddeposito.UseVisualStyleBackColor = False
        '
        'grid_Clientes
        '
        Me.grid_Clientes.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.grid_Clientes.AllowUserToAddRows = False
        Me.grid_Clientes.AllowUserToDeleteRows = False
        Me.grid_Clientes.AllowUserToOrderColumns = True
        Me.grid_Clientes.AllowUserToResizeColumns = False
        Me.grid_Clientes.AllowUserToResizeRows = False
        Me.grid_Clientes.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Clientes.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle6.Font = New System.Drawing.Font(CType(resources.GetObject("DataGridViewCellStyle6.Font"), System.Drawing.Font), System.Drawing.FontStyle.Regular)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Clientes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grid_Clientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Clientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoCliente, Me.Nombre, Me.Apellidos})
        Me.grid_Clientes.GridColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.grid_Clientes, "grid_Clientes")
        Me.grid_Clientes.Name = "grid_Clientes"
        Me.grid_Clientes.ReadOnly = True
        Me.grid_Clientes.RowHeadersVisible = False
        Me.grid_Clientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CodigoCliente
        '
        Me.CodigoCliente.DataPropertyName = "CodigoCliente"
        resources.ApplyResources(Me.CodigoCliente, "CodigoCliente")
        Me.CodigoCliente.Name = "CodigoCliente"
        Me.CodigoCliente.ReadOnly = True
        '
        'Nombre
        '
        Me.Nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Nombre.DataPropertyName = "Nombre"
        resources.ApplyResources(Me.Nombre, "Nombre")
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        '
        'Apellidos
        '
        Me.Apellidos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Apellidos.DataPropertyName = "Apellidos"
        Me.Apellidos.FillWeight = 180.0!
        resources.ApplyResources(Me.Apellidos, "Apellidos")
        Me.Apellidos.Name = "Apellidos"
        Me.Apellidos.ReadOnly = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'txtapellidos
        '
        Me.txtapellidos.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtapellidos, "txtapellidos")
        Me.txtapellidos.Name = "txtapellidos"
        '
        'txtnombre
        '
        Me.txtnombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtnombre, "txtnombre")
        Me.txtnombre.Name = "txtnombre"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Name = "Label2"
        '
        'txtcodigo
        '
        Me.txtcodigo.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtcodigo, "txtcodigo")
        Me.txtcodigo.Name = "txtcodigo"
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH1, "fr_SeparacionH1")
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Name = "Label4"
        '
        'lblCodigo
        '
        resources.ApplyResources(Me.lblCodigo, "lblCodigo")
        Me.lblCodigo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCodigo.Name = "lblCodigo"
        '
        'LblInfo_Zoom2
        '
        resources.ApplyResources(Me.LblInfo_Zoom2, "LblInfo_Zoom2")
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        '
        'lblInfo_bandera
        '
        resources.ApplyResources(Me.lblInfo_bandera, "lblInfo_bandera")
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        '
        'LblInfo_Zoom1
        '
        resources.ApplyResources(Me.LblInfo_Zoom1, "LblInfo_Zoom1")
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        '
        'LblInfo_Zoom4
        '
        resources.ApplyResources(Me.LblInfo_Zoom4, "LblInfo_Zoom4")
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        '
        'LblInfo_Zoom3
        '
        resources.ApplyResources(Me.LblInfo_Zoom3, "LblInfo_Zoom3")
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 1
        '
        'frm_Principal
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frm_Principal"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        Me.fm_boton.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me._childPanel2.ResumeLayout(False)
        Me._childPanel2.PerformLayout()
        Me.FrameDeposito.ResumeLayout(False)
        Me.PanelCitas.ResumeLayout(False)
        CType(Me.gridResumen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgWA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frModObsCaja.ResumeLayout(False)
        Me.frModObsCaja.PerformLayout()
        Me.frModObs.ResumeLayout(False)
        Me.frModObs.PerformLayout()
        CType(Me.lb_Observaciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
