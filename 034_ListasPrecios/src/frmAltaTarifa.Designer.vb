Partial Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAltaTarifa))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frProductos = New System.Windows.Forms.Panel()
        Me.frNuevoProducto = New System.Windows.Forms.Panel()
        Me.BotonAyuda2 = New BotonAyuda.BotonAyuda()
        Me.frTallas = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblTalla = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblCodProducto = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblNomProducto = New System.Windows.Forms.Label()
        Me.cmdCancelarProducto = New System.Windows.Forms.Button()
        Me.cmdAceptarProducto = New System.Windows.Forms.Button()
        Me.txtNuevoPrecio = New System.Windows.Forms.TextBox()
        Me.txtPrecioStandar = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdAceptarFechas = New System.Windows.Forms.Button()
        Me.dtpHastaAux = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesdeAux = New System.Windows.Forms.DateTimePicker()
        Me.cmdCambiarFechas = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNomTarifa = New System.Windows.Forms.Label()
        Me.gridSeleccionados = New System.Windows.Forms.DataGridView()
        Me.codCliSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombreSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tallaSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColorSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.precioSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codhijoSeleccionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.cmdCancelarDescuento = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelProveedores = New PanelTactil.PanelTactil()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.gridProductos = New System.Windows.Forms.DataGridView()
        Me.CodigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.talla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.color = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codInterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codhijo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Proveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codClienteHijo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codClientePadre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.frBusquedas = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ct_buscar_n = New System.Windows.Forms.TextBox()
        Me.ct_buscar_c = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdCancelarNombre = New System.Windows.Forms.Button()
        Me.frNombre = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.txtNomTarifa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAceptarNombre = New System.Windows.Forms.Button()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.fr_cabecera.SuspendLayout()
        Me.frProductos.SuspendLayout()
        Me.frNuevoProducto.SuspendLayout()
        Me.frTallas.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.gridSeleccionados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frBusquedas.SuspendLayout()
        Me.Frame4.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.frNombre.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.frProductos)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        Me.fr_cabecera.Location = New System.Drawing.Point(16, 20)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1344, 724)
        Me.fr_cabecera.TabIndex = 32
        '
        'frProductos
        '
        Me.frProductos.BackColor = System.Drawing.Color.Silver
        Me.frProductos.Controls.Add(Me.frNuevoProducto)
        Me.frProductos.Controls.Add(Me.Label17)
        Me.frProductos.Controls.Add(Me.cmdAceptarFechas)
        Me.frProductos.Controls.Add(Me.dtpHastaAux)
        Me.frProductos.Controls.Add(Me.dtpDesdeAux)
        Me.frProductos.Controls.Add(Me.cmdCambiarFechas)
        Me.frProductos.Controls.Add(Me.Label14)
        Me.frProductos.Controls.Add(Me.lblHasta)
        Me.frProductos.Controls.Add(Me.Label13)
        Me.frProductos.Controls.Add(Me.lblDesde)
        Me.frProductos.Controls.Add(Me.Label2)
        Me.frProductos.Controls.Add(Me.lblNomTarifa)
        Me.frProductos.Controls.Add(Me.gridSeleccionados)
        Me.frProductos.Controls.Add(Me.fr_SeparacionH2)
        Me.frProductos.Controls.Add(Me.cmdCancelarDescuento)
        Me.frProductos.Controls.Add(Me.Panel1)
        Me.frProductos.Controls.Add(Me.cmdAceptar)
        Me.frProductos.Controls.Add(Me.gridProductos)
        Me.frProductos.Controls.Add(Me.frBusquedas)
        Me.frProductos.Controls.Add(Me.BotonAyuda1)
        Me.frProductos.Location = New System.Drawing.Point(36, 40)
        Me.frProductos.Name = "frProductos"
        Me.frProductos.Size = New System.Drawing.Size(1312, 640)
        Me.frProductos.TabIndex = 52
        Me.frProductos.Visible = False
        '
        'frNuevoProducto
        '
        Me.frNuevoProducto.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.frNuevoProducto.Controls.Add(Me.BotonAyuda2)
        Me.frNuevoProducto.Controls.Add(Me.frTallas)
        Me.frNuevoProducto.Controls.Add(Me.Panel2)
        Me.frNuevoProducto.Controls.Add(Me.cmdCancelarProducto)
        Me.frNuevoProducto.Controls.Add(Me.cmdAceptarProducto)
        Me.frNuevoProducto.Controls.Add(Me.txtNuevoPrecio)
        Me.frNuevoProducto.Controls.Add(Me.txtPrecioStandar)
        Me.frNuevoProducto.Controls.Add(Me.Label16)
        Me.frNuevoProducto.Controls.Add(Me.Label15)
        Me.frNuevoProducto.Location = New System.Drawing.Point(72, 76)
        Me.frNuevoProducto.Name = "frNuevoProducto"
        Me.frNuevoProducto.Size = New System.Drawing.Size(80, 84)
        Me.frNuevoProducto.TabIndex = 88
        Me.frNuevoProducto.Visible = False
        '
        'BotonAyuda2
        '
        Me.BotonAyuda2.Location = New System.Drawing.Point(96, 100)
        Me.BotonAyuda2.Name = "BotonAyuda2"
        Me.BotonAyuda2.Size = New System.Drawing.Size(104, 108)
        Me.BotonAyuda2.TabIndex = 112
        Me.BotonAyuda2.WebAyuda = "http://help.example/es/manual/tarifa-alta.php"
        '
        'frTallas
        '
        Me.frTallas.Controls.Add(Me.Label18)
        Me.frTallas.Controls.Add(Me.lblTalla)
        Me.frTallas.Controls.Add(Me.Label20)
        Me.frTallas.Controls.Add(Me.lblColor)
        Me.frTallas.Location = New System.Drawing.Point(116, 120)
        Me.frTallas.Name = "frTallas"
        Me.frTallas.Size = New System.Drawing.Size(124, 128)
        Me.frTallas.TabIndex = 132
        Me.frTallas.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(160, 164)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(168, 172)
        Me.Label18.TabIndex = 176
        Me.Label18.Text = "Talla"
        '
        'lblTalla
        '
        Me.lblTalla.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTalla.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTalla.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblTalla.Location = New System.Drawing.Point(200, 204)
        Me.lblTalla.Name = "lblTalla"
        Me.lblTalla.Size = New System.Drawing.Size(208, 212)
        Me.lblTalla.TabIndex = 216
        Me.lblTalla.Text = "1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(240, 244)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(248, 252)
        Me.Label20.TabIndex = 256
        Me.Label20.Text = "Color"
        '
        'lblColor
        '
        Me.lblColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblColor.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblColor.Location = New System.Drawing.Point(280, 284)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(288, 292)
        Me.lblColor.TabIndex = 296
        Me.lblColor.Text = "1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lblCodProducto)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.lblNomProducto)
        Me.Panel2.Location = New System.Drawing.Point(300, 304)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(308, 312)
        Me.Panel2.TabIndex = 316
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(340, 344)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(348, 352)
        Me.Label12.TabIndex = 356
        Me.Label12.Text = "Cod. Producto"
        '
        'lblCodProducto
        '
        Me.lblCodProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodProducto.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblCodProducto.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblCodProducto.Location = New System.Drawing.Point(380, 384)
        Me.lblCodProducto.Name = "lblCodProducto"
        Me.lblCodProducto.Size = New System.Drawing.Size(388, 392)
        Me.lblCodProducto.TabIndex = 396
        Me.lblCodProducto.Text = "1"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(420, 424)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(428, 432)
        Me.Label9.TabIndex = 436
        Me.Label9.Text = "Producto"
        '
        'lblNomProducto
        '
        Me.lblNomProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomProducto.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomProducto.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblNomProducto.Location = New System.Drawing.Point(460, 464)
        Me.lblNomProducto.Name = "lblNomProducto"
        Me.lblNomProducto.Size = New System.Drawing.Size(468, 472)
        Me.lblNomProducto.TabIndex = 476
        Me.lblNomProducto.Text = "1"
        '
        'cmdCancelarProducto
        '
        Me.cmdCancelarProducto.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.cmdCancelarProducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarProducto.Image = CType(resources.GetObject("cmdCancelarProducto.Image"), System.Drawing.Image)
        Me.cmdCancelarProducto.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdCancelarProducto.Location = New System.Drawing.Point(516, 520)
        Me.cmdCancelarProducto.Name = "cmdCancelarProducto"
        Me.cmdCancelarProducto.Size = New System.Drawing.Size(524, 528)
        Me.cmdCancelarProducto.TabIndex = 532
        Me.cmdCancelarProducto.Text = "Cancelar"
        Me.cmdCancelarProducto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarProducto.UseVisualStyleBackColor = False
        '
        'cmdAceptarProducto
        '
        Me.cmdAceptarProducto.BackColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdAceptarProducto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarProducto.Image = CType(resources.GetObject("cmdAceptarProducto.Image"), System.Drawing.Image)
        Me.cmdAceptarProducto.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdAceptarProducto.Location = New System.Drawing.Point(584, 588)
        Me.cmdAceptarProducto.Name = "cmdAceptarProducto"
        Me.cmdAceptarProducto.Size = New System.Drawing.Size(592, 596)
        Me.cmdAceptarProducto.TabIndex = 600
        Me.cmdAceptarProducto.Text = "Aceptar"
        Me.cmdAceptarProducto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarProducto.UseVisualStyleBackColor = False
        '
        'txtNuevoPrecio
        '
        Me.txtNuevoPrecio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNuevoPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNuevoPrecio.Location = New System.Drawing.Point(636, 640)
        Me.txtNuevoPrecio.Name = "txtNuevoPrecio"
        Me.txtNuevoPrecio.Size = New System.Drawing.Size(644, 648)
        Me.txtNuevoPrecio.TabIndex = 652
        Me.txtNuevoPrecio.Text = "1"
        Me.txtNuevoPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPrecioStandar
        '
        Me.txtPrecioStandar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrecioStandar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecioStandar.Location = New System.Drawing.Point(680, 684)
        Me.txtPrecioStandar.Name = "txtPrecioStandar"
        Me.txtPrecioStandar.ReadOnly = True
        Me.txtPrecioStandar.Size = New System.Drawing.Size(688, 692)
        Me.txtPrecioStandar.TabIndex = 696
        Me.txtPrecioStandar.Text = "1"
        Me.txtPrecioStandar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(728, 732)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(736, 740)
        Me.Label16.TabIndex = 744
        Me.Label16.Text = "Nuevo Precio Tarifa"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(768, 772)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(776, 780)
        Me.Label15.TabIndex = 784
        Me.Label15.Text = "Precio Standar"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(808, 812)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(816, 820)
        Me.Label17.TabIndex = 824
        Me.Label17.Text = "Nombre Tarifa:"
        '
        'cmdAceptarFechas
        '
        Me.cmdAceptarFechas.BackColor = System.Drawing.Color.White
        Me.cmdAceptarFechas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarFechas.Image = CType(resources.GetObject("cmdAceptarFechas.Image"), System.Drawing.Image)
        Me.cmdAceptarFechas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarFechas.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdAceptarFechas.Location = New System.Drawing.Point(840, 844)
        Me.cmdAceptarFechas.Name = "cmdAceptarFechas"
        Me.cmdAceptarFechas.Size = New System.Drawing.Size(848, 852)
        Me.cmdAceptarFechas.TabIndex = 856
        Me.cmdAceptarFechas.Text = "OK"
        Me.cmdAceptarFechas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarFechas.UseVisualStyleBackColor = False
        Me.cmdAceptarFechas.Visible = False
        '
        'dtpHastaAux
        '
        Me.dtpHastaAux.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.dtpHastaAux.CustomFormat = "dd/MM/yyyy"
        Me.dtpHastaAux.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHastaAux.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHastaAux.Location = New System.Drawing.Point(896, 900)
        Me.dtpHastaAux.Name = "dtpHastaAux"
        Me.dtpHastaAux.Size = New System.Drawing.Size(904, 908)
        Me.dtpHastaAux.TabIndex = 912
        Me.dtpHastaAux.Visible = False
        '
        'dtpDesdeAux
        '
        Me.dtpDesdeAux.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.dtpDesdeAux.CustomFormat = "dd/MM/yyyy"
        Me.dtpDesdeAux.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesdeAux.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesdeAux.Location = New System.Drawing.Point(944, 948)
        Me.dtpDesdeAux.Name = "dtpDesdeAux"
        Me.dtpDesdeAux.Size = New System.Drawing.Size(952, 956)
        Me.dtpDesdeAux.TabIndex = 960
        Me.dtpDesdeAux.Visible = False
        '
        'cmdCambiarFechas
        '
        Me.cmdCambiarFechas.BackColor = System.Drawing.Color.White
        Me.cmdCambiarFechas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCambiarFechas.Image = CType(resources.GetObject("cmdCambiarFechas.Image"), System.Drawing.Image)
        Me.cmdCambiarFechas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCambiarFechas.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdCambiarFechas.Location = New System.Drawing.Point(980, 984)
        Me.cmdCambiarFechas.Name = "cmdCambiarFechas"
        Me.cmdCambiarFechas.Size = New System.Drawing.Size(988, 992)
        Me.cmdCambiarFechas.TabIndex = 996
        Me.cmdCambiarFechas.Text = "Cambiar fechas"
        Me.cmdCambiarFechas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCambiarFechas.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(1028, 1032)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(1036, 1040)
        Me.Label14.TabIndex = 1044
        Me.Label14.Text = "hasta:"
        '
        'lblHasta
        '
        Me.lblHasta.AutoSize = True
        Me.lblHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHasta.Location = New System.Drawing.Point(1068, 1072)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(1076, 1080)
        Me.lblHasta.TabIndex = 1084
        Me.lblHasta.Text = "00/00/00"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(1108, 1112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(1116, 1120)
        Me.Label13.TabIndex = 1124
        Me.Label13.Text = "desde:"
        '
        'lblDesde
        '
        Me.lblDesde.AutoSize = True
        Me.lblDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesde.Location = New System.Drawing.Point(1148, 1152)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(1156, 1160)
        Me.lblDesde.TabIndex = 1164
        Me.lblDesde.Text = "00/00/00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(1188, 1192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1196, 1200)
        Me.Label2.TabIndex = 1204
        Me.Label2.Text = "Cambiar "
        '
        'lblNomTarifa
        '
        Me.lblNomTarifa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblNomTarifa.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomTarifa.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblNomTarifa.Location = New System.Drawing.Point(1220, 1224)
        Me.lblNomTarifa.Name = "lblNomTarifa"
        Me.lblNomTarifa.Size = New System.Drawing.Size(1228, 1232)
        Me.lblNomTarifa.TabIndex = 1236
        Me.lblNomTarifa.Text = "ColumnHeader"
        Me.lblNomTarifa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridSeleccionados
        '
        Me.gridSeleccionados.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridSeleccionados.AllowUserToAddRows = False
        Me.gridSeleccionados.AllowUserToDeleteRows = False
        Me.gridSeleccionados.AllowUserToOrderColumns = True
        Me.gridSeleccionados.AllowUserToResizeColumns = False
        Me.gridSeleccionados.AllowUserToResizeRows = False
        Me.gridSeleccionados.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridSeleccionados.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridSeleccionados.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridSeleccionados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridSeleccionados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codCliSeleccionado, Me.nombreSeleccionado, Me.tallaSeleccionado, Me.ColorSeleccionado, Me.precioSeleccionado, Me.codSeleccionado, Me.codhijoSeleccionado})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSeleccionados.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridSeleccionados.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridSeleccionados.Location = New System.Drawing.Point(1356, 1360)
        Me.gridSeleccionados.Name = "gridSeleccionados"
        Me.gridSeleccionados.ReadOnly = True
        Me.gridSeleccionados.RowHeadersVisible = False
        Me.gridSeleccionados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridSeleccionados.Size = New System.Drawing.Size(1376, 1380)
        Me.gridSeleccionados.TabIndex = 1384
        '
        'codCliSeleccionado
        '
        Me.codCliSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.codCliSeleccionado.DataPropertyName = "CodigoCliente"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.codCliSeleccionado.DefaultCellStyle = DataGridViewCellStyle3
        Me.codCliSeleccionado.FillWeight = 117.2607!
        Me.codCliSeleccionado.HeaderText = "Cod. Producto"
        Me.codCliSeleccionado.Name = "codCliSeleccionado"
        Me.codCliSeleccionado.ReadOnly = True
        '
        'nombreSeleccionado
        '
        Me.nombreSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombreSeleccionado.DataPropertyName = "Nombre"
        Me.nombreSeleccionado.HeaderText = "Nombre"
        Me.nombreSeleccionado.Name = "nombreSeleccionado"
        Me.nombreSeleccionado.ReadOnly = True
        '
        'tallaSeleccionado
        '
        Me.tallaSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.tallaSeleccionado.FillWeight = 86.93801!
        Me.tallaSeleccionado.HeaderText = "Talla"
        Me.tallaSeleccionado.Name = "tallaSeleccionado"
        Me.tallaSeleccionado.ReadOnly = True
        Me.tallaSeleccionado.Visible = False
        '
        'ColorSeleccionado
        '
        Me.ColorSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColorSeleccionado.FillWeight = 76.39242!
        Me.ColorSeleccionado.HeaderText = "Color"
        Me.ColorSeleccionado.Name = "ColorSeleccionado"
        Me.ColorSeleccionado.ReadOnly = True
        Me.ColorSeleccionado.Visible = False
        '
        'precioSeleccionado
        '
        Me.precioSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.precioSeleccionado.DataPropertyName = "Precio"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.precioSeleccionado.DefaultCellStyle = DataGridViewCellStyle4
        Me.precioSeleccionado.FillWeight = 120.1499!
        Me.precioSeleccionado.HeaderText = "Precio"
        Me.precioSeleccionado.Name = "precioSeleccionado"
        Me.precioSeleccionado.ReadOnly = True
        '
        'codSeleccionado
        '
        Me.codSeleccionado.DataPropertyName = "codInterno"
        Me.codSeleccionado.HeaderText = "CodInterno"
        Me.codSeleccionado.Name = "codSeleccionado"
        Me.codSeleccionado.ReadOnly = True
        Me.codSeleccionado.Visible = False
        '
        'codhijoSeleccionado
        '
        Me.codhijoSeleccionado.HeaderText = "codhijo"
        Me.codhijoSeleccionado.Name = "codhijoSeleccionado"
        Me.codhijoSeleccionado.ReadOnly = True
        Me.codhijoSeleccionado.Visible = False
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(1476, 1480)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(1484, 1488)
        Me.fr_SeparacionH2.TabIndex = 1492
        '
        'cmdCancelarDescuento
        '
        Me.cmdCancelarDescuento.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.cmdCancelarDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarDescuento.Image = CType(resources.GetObject("cmdCancelarDescuento.Image"), System.Drawing.Image)
        Me.cmdCancelarDescuento.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdCancelarDescuento.Location = New System.Drawing.Point(1532, 1536)
        Me.cmdCancelarDescuento.Name = "cmdCancelarDescuento"
        Me.cmdCancelarDescuento.Size = New System.Drawing.Size(1540, 1544)
        Me.cmdCancelarDescuento.TabIndex = 1548
        Me.cmdCancelarDescuento.Text = "Cancelar"
        Me.cmdCancelarDescuento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarDescuento.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.panelProveedores)
        Me.Panel1.Location = New System.Drawing.Point(1560, 1564)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1568, 1572)
        Me.Panel1.TabIndex = 1576
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label1.Location = New System.Drawing.Point(1592, 1596)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1600, 1604)
        Me.Label1.TabIndex = 1608
        Me.Label1.Text = "Seleccione productos"
        '
        'panelProveedores
        '
        Me.panelProveedores.BackColor = System.Drawing.Color.Silver
        Me.panelProveedores.ColorActivado = True
        Me.panelProveedores.ColorFondoPanel = System.Drawing.Color.Silver
        Me.panelProveedores.ColorVisible = True
        Me.panelProveedores.FlechaDerVisible = True
        Me.panelProveedores.FlechaIzqVisible = True
        Me.panelProveedores.Location = New System.Drawing.Point(1628, 1632)
        Me.panelProveedores.MovimientoActivado = True
        Me.panelProveedores.MovimientoVisible = True
        Me.panelProveedores.Name = "panelProveedores"
        Me.panelProveedores.NumColumnasPanelInterno = CType(1, Short)
        Me.panelProveedores.NumFilasPanelInterno = CType(1, Short)
        Me.panelProveedores.Size = New System.Drawing.Size(1652, 1656)
        Me.panelProveedores.TabIndex = 1660
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdAceptar.Location = New System.Drawing.Point(1700, 1704)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(1708, 1712)
        Me.cmdAceptar.TabIndex = 1716
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'gridProductos
        '
        Me.gridProductos.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridProductos.AllowUserToAddRows = False
        Me.gridProductos.AllowUserToDeleteRows = False
        Me.gridProductos.AllowUserToOrderColumns = True
        Me.gridProductos.AllowUserToResizeColumns = False
        Me.gridProductos.AllowUserToResizeRows = False
        Me.gridProductos.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridProductos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridProductos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoCliente, Me.Nombre, Me.talla, Me.color, Me.Precio, Me.codInterno, Me.codhijo, Me.Proveedor, Me.codClienteHijo, Me.codClientePadre})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridProductos.DefaultCellStyle = DataGridViewCellStyle6
        Me.gridProductos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridProductos.Location = New System.Drawing.Point(1852, 1856)
        Me.gridProductos.Name = "gridProductos"
        Me.gridProductos.ReadOnly = True
        Me.gridProductos.RowHeadersVisible = False
        Me.gridProductos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridProductos.Size = New System.Drawing.Size(1872, 1876)
        Me.gridProductos.TabIndex = 1880
        '
        'CodigoCliente
        '
        Me.CodigoCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CodigoCliente.DataPropertyName = "CodigoCliente"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CodigoCliente.DefaultCellStyle = DataGridViewCellStyle7
        Me.CodigoCliente.FillWeight = 117.2607!
        Me.CodigoCliente.HeaderText = "Cod. Producto"
        Me.CodigoCliente.Name = "CodigoCliente"
        Me.CodigoCliente.ReadOnly = True
        '
        'Nombre
        '
        Me.Nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nombre.DataPropertyName = "Nombre"
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        '
        'talla
        '
        Me.talla.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.talla.DataPropertyName = "talla"
        Me.talla.FillWeight = 86.93801!
        Me.talla.HeaderText = "Talla"
        Me.talla.Name = "talla"
        Me.talla.ReadOnly = True
        Me.talla.Visible = False
        '
        'color
        '
        Me.color.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.color.DataPropertyName = "color"
        Me.color.FillWeight = 76.39242!
        Me.color.HeaderText = "Color"
        Me.color.Name = "color"
        Me.color.ReadOnly = True
        Me.color.Visible = False
        '
        'Precio
        '
        Me.Precio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Precio.DataPropertyName = "Precio"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Precio.DefaultCellStyle = DataGridViewCellStyle8
        Me.Precio.FillWeight = 120.1499!
        Me.Precio.HeaderText = "Precio"
        Me.Precio.Name = "Precio"
        Me.Precio.ReadOnly = True
        '
        'codInterno
        '
        Me.codInterno.DataPropertyName = "codInterno"
        Me.codInterno.HeaderText = "CodInterno"
        Me.codInterno.Name = "codInterno"
        Me.codInterno.ReadOnly = True
        Me.codInterno.Visible = False
        '
        'codhijo
        '
        Me.codhijo.DataPropertyName = "codHijo"
        Me.codhijo.HeaderText = "codhijo"
        Me.codhijo.Name = "codhijo"
        Me.codhijo.ReadOnly = True
        Me.codhijo.Visible = False
        '
        'Proveedor
        '
        Me.Proveedor.DataPropertyName = "Proveedor"
        Me.Proveedor.HeaderText = "Proveedor"
        Me.Proveedor.Name = "Proveedor"
        Me.Proveedor.ReadOnly = True
        Me.Proveedor.Visible = False
        '
        'codClienteHijo
        '
        Me.codClienteHijo.DataPropertyName = "codClienteHijo"
        Me.codClienteHijo.HeaderText = "codClienteHijo"
        Me.codClienteHijo.Name = "codClienteHijo"
        Me.codClienteHijo.ReadOnly = True
        Me.codClienteHijo.Visible = False
        '
        'codClientePadre
        '
        Me.codClientePadre.DataPropertyName = "codClientePadre"
        Me.codClientePadre.HeaderText = "codClientePadre"
        Me.codClientePadre.Name = "codClientePadre"
        Me.codClientePadre.ReadOnly = True
        Me.codClientePadre.Visible = False
        '
        'frBusquedas
        '
        Me.frBusquedas.Controls.Add(Me.Label8)
        Me.frBusquedas.Controls.Add(Me.ct_buscar_n)
        Me.frBusquedas.Controls.Add(Me.ct_buscar_c)
        Me.frBusquedas.Controls.Add(Me.Label7)
        Me.frBusquedas.Controls.Add(Me.Label6)
        Me.frBusquedas.Controls.Add(Me.Label5)
        Me.frBusquedas.Controls.Add(Me.Label4)
        Me.frBusquedas.Location = New System.Drawing.Point(1996, 2000)
        Me.frBusquedas.Name = "frBusquedas"
        Me.frBusquedas.Size = New System.Drawing.Size(2004, 2008)
        Me.frBusquedas.TabIndex = 2012
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label8.Location = New System.Drawing.Point(2028, 2032)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(2036, 2040)
        Me.Label8.TabIndex = 2044
        Me.Label8.Text = "Código:"
        '
        'ct_buscar_n
        '
        Me.ct_buscar_n.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ct_buscar_n.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.ct_buscar_n.Location = New System.Drawing.Point(2056, 2060)
        Me.ct_buscar_n.MaxLength = 100
        Me.ct_buscar_n.Name = "ct_buscar_n"
        Me.ct_buscar_n.Size = New System.Drawing.Size(2068, 2072)
        Me.ct_buscar_n.TabIndex = 2076
        '
        'ct_buscar_c
        '
        Me.ct_buscar_c.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ct_buscar_c.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.ct_buscar_c.Location = New System.Drawing.Point(2088, 2092)
        Me.ct_buscar_c.MaxLength = 100
        Me.ct_buscar_c.Name = "ct_buscar_c"
        Me.ct_buscar_c.Size = New System.Drawing.Size(2100, 2104)
        Me.ct_buscar_c.TabIndex = 2108
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label7.Location = New System.Drawing.Point(2128, 2132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(2136, 2140)
        Me.Label7.TabIndex = 2144
        Me.Label7.Text = "Nombre:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label6.Location = New System.Drawing.Point(2164, 2168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(2172, 2176)
        Me.Label6.TabIndex = 2180
        Me.Label6.Text = "Colores:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label5.Location = New System.Drawing.Point(2196, 2200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(2204, 2208)
        Me.Label5.TabIndex = 2212
        Me.Label5.Text = "Tallas:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label4.Location = New System.Drawing.Point(2228, 2232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(2236, 2240)
        Me.Label4.TabIndex = 2244
        Me.Label4.Text = "Buscar:"
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(2248, 2252)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(2256, 2260)
        Me.BotonAyuda1.TabIndex = 2264
        Me.BotonAyuda1.WebAyuda = "http://help.example/es/manual/tarifa-alta.php"
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ImagenTitulo.Location = New System.Drawing.Point(2276, 2280)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(2284, 2288)
        Me.ImagenTitulo.TabIndex = 2292
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblTitulo.Location = New System.Drawing.Point(2316, 2320)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(2324, 2328)
        Me.lblTitulo.TabIndex = 2332
        Me.lblTitulo.Text = "Alta tarifa"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(2348, 2352)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(2356, 2360)
        Me.Frame4.TabIndex = 2364
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.ItemHeight = 20
        Me.lbIdiomas.Items.AddRange(New Object() {"Castellano", "Euskera ", "Catalán   ", "Inglés", "Francés", "Valenciano", "Portugués"})
        Me.lbIdiomas.Location = New System.Drawing.Point(2420, 2424)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(2428, 2432)
        Me.lbIdiomas.TabIndex = 2436
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom4.Location = New System.Drawing.Point(2448, 2452)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(2456, 2460)
        Me.fr_Zoom4.TabIndex = 2464
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        Me.fr_Zoom4.Visible = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom3.Location = New System.Drawing.Point(2484, 2488)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(2492, 2496)
        Me.fr_Zoom3.TabIndex = 2500
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        Me.fr_Zoom3.Visible = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom2.Location = New System.Drawing.Point(2520, 2524)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(2528, 2532)
        Me.fr_Zoom2.TabIndex = 2536
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        Me.fr_Zoom2.Visible = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.fr_Zoom1.Location = New System.Drawing.Point(2556, 2560)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(2564, 2568)
        Me.fr_Zoom1.TabIndex = 2572
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        Me.fr_Zoom1.Visible = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Bandera.Location = New System.Drawing.Point(2588, 2592)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(2596, 2600)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Bandera.TabIndex = 2608
        Me.Bandera.TabStop = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Button1)
        Me.frHijo.Controls.Add(Me.cmdCancelarNombre)
        Me.frHijo.Controls.Add(Me.frNombre)
        Me.frHijo.Controls.Add(Me.cmdAceptarNombre)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Location = New System.Drawing.Point(2628, 2632)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(2636, 2640)
        Me.frHijo.TabIndex = 2644
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Button1.Location = New System.Drawing.Point(2672, 2676)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(2680, 2684)
        Me.Button1.TabIndex = 2688
        Me.Button1.Text = "&Cancelar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'cmdCancelarNombre
        '
        Me.cmdCancelarNombre.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.cmdCancelarNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarNombre.Image = CType(resources.GetObject("cmdCancelarNombre.Image"), System.Drawing.Image)
        Me.cmdCancelarNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarNombre.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdCancelarNombre.Location = New System.Drawing.Point(2728, 2732)
        Me.cmdCancelarNombre.Name = "cmdCancelarNombre"
        Me.cmdCancelarNombre.Size = New System.Drawing.Size(2736, 2740)
        Me.cmdCancelarNombre.TabIndex = 2744
        Me.cmdCancelarNombre.Text = "Cancelar"
        Me.cmdCancelarNombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarNombre.UseVisualStyleBackColor = False
        '
        'frNombre
        '
        Me.frNombre.Controls.Add(Me.Label11)
        Me.frNombre.Controls.Add(Me.Label10)
        Me.frNombre.Controls.Add(Me.dtpHasta)
        Me.frNombre.Controls.Add(Me.dtpDesde)
        Me.frNombre.Controls.Add(Me.txtNomTarifa)
        Me.frNombre.Controls.Add(Me.Label3)
        Me.frNombre.Location = New System.Drawing.Point(2756, 2760)
        Me.frNombre.Name = "frNombre"
        Me.frNombre.Size = New System.Drawing.Size(2764, 2768)
        Me.frNombre.TabIndex = 2772
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label11.Location = New System.Drawing.Point(2792, 2796)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(2800, 2804)
        Me.Label11.TabIndex = 2808
        Me.Label11.Text = "Hasta:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label10.Location = New System.Drawing.Point(2828, 2832)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(2836, 2840)
        Me.Label10.TabIndex = 2844
        Me.Label10.Text = "Válida desde:"
        '
        'dtpHasta
        '
        Me.dtpHasta.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.dtpHasta.CustomFormat = "dd/MM/yyyy"
        Me.dtpHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHasta.Location = New System.Drawing.Point(2860, 2864)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(2868, 2872)
        Me.dtpHasta.TabIndex = 2876
        '
        'dtpDesde
        '
        Me.dtpDesde.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.dtpDesde.CustomFormat = "dd/MM/yyyy"
        Me.dtpDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesde.Location = New System.Drawing.Point(2892, 2896)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(2900, 2904)
        Me.dtpDesde.TabIndex = 2908
        '
        'txtNomTarifa
        '
        Me.txtNomTarifa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNomTarifa.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomTarifa.Location = New System.Drawing.Point(2932, 2936)
        Me.txtNomTarifa.MaxLength = 30
        Me.txtNomTarifa.Name = "txtNomTarifa"
        Me.txtNomTarifa.Size = New System.Drawing.Size(2944, 2948)
        Me.txtNomTarifa.TabIndex = 2952
        Me.txtNomTarifa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Label3.Location = New System.Drawing.Point(2984, 2988)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(2992, 2996)
        Me.Label3.TabIndex = 3000
        Me.Label3.Text = "Nombre tarifa:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAceptarNombre
        '
        Me.cmdAceptarNombre.BackColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdAceptarNombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarNombre.Image = CType(resources.GetObject("cmdAceptarNombre.Image"), System.Drawing.Image)
        Me.cmdAceptarNombre.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarNombre.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmdAceptarNombre.Location = New System.Drawing.Point(3032, 3036)
        Me.cmdAceptarNombre.Name = "cmdAceptarNombre"
        Me.cmdAceptarNombre.Size = New System.Drawing.Size(3040, 3044)
        Me.cmdAceptarNombre.TabIndex = 3048
        Me.cmdAceptarNombre.Text = "Aceptar"
        Me.cmdAceptarNombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarNombre.UseVisualStyleBackColor = False
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(3060, 3064)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(3068, 3072)
        Me.fr_SeparacionH1.TabIndex = 3076
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(3088, 3092)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(3096, 3100)
        Me.LblInfo_Zoom2.TabIndex = 3104
        Me.LblInfo_Zoom2.Text = ""
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom2.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lblInfo_bandera.Location = New System.Drawing.Point(3124, 3128)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(3132, 3136)
        Me.lblInfo_bandera.TabIndex = 3140
        Me.lblInfo_bandera.Text = ""
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(3156, 3160)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(3164, 3168)
        Me.LblInfo_Zoom1.TabIndex = 3172
        Me.LblInfo_Zoom1.Text = ""
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(3192, 3196)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(3200, 3204)
        Me.LblInfo_Zoom4.TabIndex = 3208
        Me.LblInfo_Zoom4.Text = ""
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom4.Visible = False
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(3228, 3232)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(3236, 3240)
        Me.LblInfo_Zoom3.TabIndex = 3244
        Me.LblInfo_Zoom3.Text = ""
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblInfo_Zoom3.Visible = False
        '
        'frmAltaTarifa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(3256.0!, 3260.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(3268, 3272)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(3276, 3280)
        Me.Name = "frmAltaTarifa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alta Tarifa"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.frProductos.ResumeLayout(False)
        Me.frProductos.PerformLayout()
        Me.frNuevoProducto.ResumeLayout(False)
        Me.frNuevoProducto.PerformLayout()
        Me.frTallas.ResumeLayout(False)
        Me.frTallas.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.gridSeleccionados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridProductos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frBusquedas.ResumeLayout(False)
        Me.frBusquedas.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
        Me.frNombre.ResumeLayout(False)
        Me.frNombre.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
