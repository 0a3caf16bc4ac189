Partial Class frmMovimientos
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMovimientos))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.lblNomProducto = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpBuscarHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpBuscarDesde = New System.Windows.Forms.DateTimePicker()
        Me.txtcodigo = New System.Windows.Forms.TextBox()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.frValInventarios = New System.Windows.Forms.Panel()
        Me.txtTotalAnterior = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTotalActual = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gridInv = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaInv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock_ant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cint_ant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.blanco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock_Actual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CInterno_Actual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Coste_Actual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valor_Actual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdDeshacerFiltro = New System.Windows.Forms.Button()
        Me.cmdValInventarios = New System.Windows.Forms.Button()
        Me.frStockActual = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gridStockActual = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductoActual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomTalla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomColor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConsInterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CosteActual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codInterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombreTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ticket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stockTextil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valorTextil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.costeTextil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridStock = New System.Windows.Forms.DataGridView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdStock = New System.Windows.Forms.Button()
        Me.cmdBajaConsumo = New System.Windows.Forms.Button()
        Me.cmdDevConsumo = New System.Windows.Forms.Button()
        Me.cmdTraspasos = New System.Windows.Forms.Button()
        Me.cmdDevProv = New System.Windows.Forms.Button()
        Me.cmdInventarios = New System.Windows.Forms.Button()
        Me.cmdRegularizaciones = New System.Windows.Forms.Button()
        Me.cmdDevVentas = New System.Windows.Forms.Button()
        Me.cmdVentas = New System.Windows.Forms.Button()
        Me.cmdEntradas = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.cmdImprimirValStock = New System.Windows.Forms.Button()
        Me.cmdLimpiar = New System.Windows.Forms.Button()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.num_movimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Coste = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Generado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObservacionR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomEmpleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codEmpleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipoMov = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipotmp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fr_cabecera.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.frValInventarios.SuspendLayout()
        CType(Me.gridInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frStockActual.SuspendLayout()
        CType(Me.gridStockActual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.LocucionVoz1)
        Me.fr_cabecera.Controls.Add(Me.lblNomProducto)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Controls.Add(Me.cmdLimpiar)
        Me.fr_cabecera.Controls.Add(Me.cmdBuscar)
        Me.fr_cabecera.Controls.Add(Me.Label2)
        Me.fr_cabecera.Controls.Add(Me.Label1)
        Me.fr_cabecera.Controls.Add(Me.dtpHasta)
        Me.fr_cabecera.Controls.Add(Me.dtpDesde)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1288, 84)
        Me.fr_cabecera.TabIndex = 11
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = "frmTarifa"
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.CambiarTextoBoton = "VOZ"
        Me.LocucionVoz1.IdAudio = "AyudaTarifa.wav"
        Me.LocucionVoz1.Location = New System.Drawing.Point(1036, 0)
        Me.LocucionVoz1.Name = "LocucionVoz1"
        Me.LocucionVoz1.Size = New System.Drawing.Size(252, 53)
        Me.LocucionVoz1.TabIndex = 133
        '
        'lblNomProducto
        '
        Me.lblNomProducto.Font = New System.Drawing.Font("Segoe UI", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblNomProducto.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomProducto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomProducto.Location = New System.Drawing.Point(202, -3)
        Me.lblNomProducto.Name = "lblNomProducto"
        Me.lblNomProducto.Size = New System.Drawing.Size(828, 50)
        Me.lblNomProducto.TabIndex = 132
        Me.lblNomProducto.Tag = "3"
        Me.lblNomProducto.Text = "Consultas por fecha"
        Me.lblNomProducto.Visible = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.frHijo.Controls.Add(Me.GroupBox1)
        Me.frHijo.Controls.Add(Me.BotonAyuda1)
        Me.frHijo.Controls.Add(Me.frValInventarios)
        Me.frHijo.Controls.Add(Me.cmdDeshacerFiltro)
        Me.frHijo.Controls.Add(Me.cmdValInventarios)
        Me.frHijo.Controls.Add(Me.frStockActual)
        Me.frHijo.Controls.Add(Me.gridStock)
        Me.frHijo.Controls.Add(Me.Button4)
        Me.frHijo.Controls.Add(Me.cmdStock)
        Me.frHijo.Controls.Add(Me.cmdBajaConsumo)
        Me.frHijo.Controls.Add(Me.cmdDevConsumo)
        Me.frHijo.Controls.Add(Me.cmdTraspasos)
        Me.frHijo.Controls.Add(Me.cmdDevProv)
        Me.frHijo.Controls.Add(Me.cmdInventarios)
        Me.frHijo.Controls.Add(Me.cmdRegularizaciones)
        Me.frHijo.Controls.Add(Me.cmdDevVentas)
        Me.frHijo.Controls.Add(Me.cmdVentas)
        Me.frHijo.Controls.Add(Me.cmdEntradas)
        Me.frHijo.Controls.Add(Me.cmd_Salir)
        Me.frHijo.Controls.Add(Me.cmd_Ayuda)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.cmdImprimirValStock)
        Me.frHijo.Location = New System.Drawing.Point(0, 86)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1288, 636)
        Me.frHijo.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.dtpBuscarHasta)
        Me.GroupBox1.Controls.Add(Me.dtpBuscarDesde)
        Me.GroupBox1.Controls.Add(Me.txtcodigo)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(218, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(573, 70)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Consultas por Fecha"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(502, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 53)
        Me.Button1.TabIndex = 33
        Me.Button1.Text = "Buscar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.Location = New System.Drawing.Point(236, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 20)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Codigo"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 20)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Desde"
        '
        'dtpBuscarHasta
        '
        Me.dtpBuscarHasta.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.dtpBuscarHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBuscarHasta.Location = New System.Drawing.Point(109, 35)
        Me.dtpBuscarHasta.Name = "dtpBuscarHasta"
        Me.dtpBuscarHasta.Size = New System.Drawing.Size(118, 27)
        Me.dtpBuscarHasta.TabIndex = 32
        '
        'dtpBuscarDesde
        '
        Me.dtpBuscarDesde.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.dtpBuscarDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBuscarDesde.Location = New System.Drawing.Point(50, 13)
        Me.dtpBuscarDesde.Name = "dtpBuscarDesde"
        Me.dtpBuscarDesde.Size = New System.Drawing.Size(118, 27)
        Me.dtpBuscarDesde.TabIndex = 31
        '
        'txtcodigo
        '
        Me.txtcodigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtcodigo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtcodigo.Location = New System.Drawing.Point(306, 33)
        Me.txtcodigo.MaxLength = 10
        Me.txtcodigo.Name = "txtcodigo"
        Me.txtcodigo.Size = New System.Drawing.Size(190, 26)
        Me.txtcodigo.TabIndex = 0
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(1224, 340)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(60, 60)
        Me.BotonAyuda1.TabIndex = 36
        Me.BotonAyuda1.WebAyuda = "http://www.manual.example/index.htm?tpvs__movimientos_de_stock_.htm"
        '
        'frValInventarios
        '
        Me.frValInventarios.Controls.Add(Me.txtTotalAnterior)
        Me.frValInventarios.Controls.Add(Me.Label9)
        Me.frValInventarios.Controls.Add(Me.Label8)
        Me.frValInventarios.Controls.Add(Me.Label7)
        Me.frValInventarios.Controls.Add(Me.Label5)
        Me.frValInventarios.Controls.Add(Me.txtTotalActual)
        Me.frValInventarios.Controls.Add(Me.Label6)
        Me.frValInventarios.Controls.Add(Me.gridInv)
        Me.frValInventarios.Location = New System.Drawing.Point(118, 49)
        Me.frValInventarios.Name = "frValInventarios"
        Me.frValInventarios.Size = New System.Drawing.Size(1038, 531)
        Me.frValInventarios.TabIndex = 35
        Me.frValInventarios.Visible = False
        '
        'txtTotalAnterior
        '
        Me.txtTotalAnterior.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtTotalAnterior.Location = New System.Drawing.Point(686, 500)
        Me.txtTotalAnterior.Name = "txtTotalAnterior"
        Me.txtTotalAnterior.ReadOnly = True
        Me.txtTotalAnterior.Size = New System.Drawing.Size(115, 26)
        Me.txtTotalAnterior.TabIndex = 124
        Me.txtTotalAnterior.Text = "0"
        Me.txtTotalAnterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Location = New System.Drawing.Point(541, 501)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(143, 20)
        Me.Label9.TabIndex = 123
        Me.Label9.Text = "Total stock anterior "
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(512, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(518, 22)
        Me.Label8.TabIndex = 122
        Me.Label8.Text = "STOCK ACTUAL VALORADO"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(-3, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(518, 22)
        Me.Label7.TabIndex = 121
        Me.Label7.Text = "STOCK ANTERIOR VALORADO"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(476, 321)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 13)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "Total actual ="
        '
        'txtTotalActual
        '
        Me.txtTotalActual.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtTotalActual.Location = New System.Drawing.Point(1187, 501)
        Me.txtTotalActual.Name = "txtTotalActual"
        Me.txtTotalActual.ReadOnly = True
        Me.txtTotalActual.Size = New System.Drawing.Size(112, 26)
        Me.txtTotalActual.TabIndex = 118
        Me.txtTotalActual.Text = "0"
        Me.txtTotalActual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Location = New System.Drawing.Point(1096, 502)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 20)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "Total actual "
        '
        'gridInv
        '
        Me.gridInv.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridInv.AllowUserToAddRows = False
        Me.gridInv.AllowUserToDeleteRows = False
        Me.gridInv.AllowUserToResizeColumns = False
        Me.gridInv.AllowUserToResizeRows = False
        Me.gridInv.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridInv.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridInv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.gridInv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridInv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.fechaInv, Me.Stock_ant, Me.cint_ant, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.blanco, Me.Stock_Actual, Me.CInterno_Actual, Me.Coste_Actual, Me.Valor_Actual})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridInv.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridInv.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridInv.Location = New System.Drawing.Point(0, 31)
        Me.gridInv.Name = "gridInv"
        Me.gridInv.ReadOnly = True
        Me.gridInv.RowHeadersVisible = False
        Me.gridInv.RowTemplate.Height = 40
        Me.gridInv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridInv.Size = New System.Drawing.Size(1038, 464)
        Me.gridInv.TabIndex = 35
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "num_movimiento"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Producto"
        Me.DataGridViewTextBoxColumn2.Name = "num_movimiento"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'fechaInv
        '
        Me.fechaInv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechaInv.DataPropertyName = "Fecha"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "d"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.fechaInv.DefaultCellStyle = DataGridViewCellStyle1
        Me.fechaInv.FillWeight = 150.0!
        Me.fechaInv.HeaderText = "Fecha"
        Me.fechaInv.Name = "Fecha"
        Me.fechaInv.ReadOnly = True
        '
        'Stock_ant
        '
        Me.Stock_ant.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Stock_ant.DataPropertyName = "Stock_ant"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Stock_ant.DefaultCellStyle = DataGridViewCellStyle10
        Me.Stock_ant.FillWeight = 150.0!
        Me.Stock_ant.HeaderText = "Stock"
        Me.Stock_ant.Name = "Stock_ant"
        Me.Stock_ant.ReadOnly = True
        '
        'cint_ant
        '
        Me.cint_ant.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cint_ant.DataPropertyName = "cint_ant"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cint_ant.DefaultCellStyle = DataGridViewCellStyle3
        Me.cint_ant.FillWeight = 150.0!
        Me.cint_ant.HeaderText = "Consumo interno"
        Me.cint_ant.Name = "cint_ant"
        Me.cint_ant.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Coste_Anterior"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn5.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Coste"
        Me.DataGridViewTextBoxColumn5.Name = "cost_ant"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Valor_Anterior"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Format = "C"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn6.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn6.Name = "val_ant"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'blanco
        '
        Me.blanco.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.blanco.FillWeight = 150.0!
        Me.blanco.HeaderText = ""
        Me.blanco.Name = "blanco"
        Me.blanco.ReadOnly = True
        '
        'Stock_Actual
        '
        Me.Stock_Actual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Stock_Actual.DataPropertyName = "stockActual"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Stock_Actual.DefaultCellStyle = DataGridViewCellStyle29
        Me.Stock_Actual.FillWeight = 150.0!
        Me.Stock_Actual.HeaderText = "Stock"
        Me.Stock_Actual.Name = "Stock_Actual"
        Me.Stock_Actual.ReadOnly = True
        '
        'CInterno_Actual
        '
        Me.CInterno_Actual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CInterno_Actual.DataPropertyName = "cInternoActual"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CInterno_Actual.DefaultCellStyle = DataGridViewCellStyle32
        Me.CInterno_Actual.FillWeight = 150.0!
        Me.CInterno_Actual.HeaderText = "Consumo interno"
        Me.CInterno_Actual.Name = "CInterno_Actual"
        Me.CInterno_Actual.ReadOnly = True
        '
        'Coste_Actual
        '
        Me.Coste_Actual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Coste_Actual.DataPropertyName = "costeActual"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Coste_Actual.DefaultCellStyle = DataGridViewCellStyle31
        Me.Coste_Actual.FillWeight = 150.0!
        Me.Coste_Actual.HeaderText = "Coste"
        Me.Coste_Actual.Name = "Coste_Actual"
        Me.Coste_Actual.ReadOnly = True
        '
        'Valor_Actual
        '
        Me.Valor_Actual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Valor_Actual.DataPropertyName = "valorActual"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.Format = "C"
        DataGridViewCellStyle30.NullValue = Nothing
        Me.Valor_Actual.DefaultCellStyle = DataGridViewCellStyle30
        Me.Valor_Actual.FillWeight = 150.0!
        Me.Valor_Actual.HeaderText = "Valor"
        Me.Valor_Actual.Name = "Valor_Actual"
        Me.Valor_Actual.ReadOnly = True
        '
        'cmdDeshacerFiltro
        '
        Me.cmdDeshacerFiltro.BackColor = System.Drawing.Color.White
        Me.cmdDeshacerFiltro.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cmdDeshacerFiltro.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDeshacerFiltro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDeshacerFiltro.Location = New System.Drawing.Point(1162, 3)
        Me.cmdDeshacerFiltro.Name = "cmdDeshacerFiltro"
        Me.cmdDeshacerFiltro.Size = New System.Drawing.Size(96, 43)
        Me.cmdDeshacerFiltro.TabIndex = 34
        Me.cmdDeshacerFiltro.Text = "Deshacer filtro"
        Me.cmdDeshacerFiltro.UseVisualStyleBackColor = False
        Me.cmdDeshacerFiltro.Visible = False
        '
        'cmdValInventarios
        '
        Me.cmdValInventarios.BackColor = System.Drawing.Color.White
        Me.cmdValInventarios.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdValInventarios.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdValInventarios.Image = CType(resources.GetObject("cmdValInventarios.Image"), System.Drawing.Image)
        Me.cmdValInventarios.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdValInventarios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdValInventarios.Location = New System.Drawing.Point(1162, 1)
        Me.cmdValInventarios.Name = "cmdValInventarios"
        Me.cmdValInventarios.Size = New System.Drawing.Size(126, 51)
        Me.cmdValInventarios.TabIndex = 33
        Me.cmdValInventarios.Text = "Validación de Inventarios"
        Me.cmdValInventarios.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdValInventarios.UseVisualStyleBackColor = False
        Me.cmdValInventarios.Visible = False
        '
        'frStockActual
        '
        Me.frStockActual.Controls.Add(Me.Label4)
        Me.frStockActual.Controls.Add(Me.txtTotal)
        Me.frStockActual.Controls.Add(Me.Label3)
        Me.frStockActual.Controls.Add(Me.gridStockActual)
        Me.frStockActual.Location = New System.Drawing.Point(155, 51)
        Me.frStockActual.Name = "frStockActual"
        Me.frStockActual.Size = New System.Drawing.Size(978, 493)
        Me.frStockActual.TabIndex = 31
        Me.frStockActual.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(860, 464)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Total actual ="
        '
        'txtTotal
        '
        Me.txtTotal.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(1001, 466)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(115, 26)
        Me.txtTotal.TabIndex = 120
        Me.txtTotal.Text = "0"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Location = New System.Drawing.Point(389, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 20)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "STOCK ACTUAL VALORADO"
        '
        'gridStockActual
        '
        Me.gridStockActual.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridStockActual.AllowUserToAddRows = False
        Me.gridStockActual.AllowUserToDeleteRows = False
        Me.gridStockActual.AllowUserToResizeColumns = False
        Me.gridStockActual.AllowUserToResizeRows = False
        Me.gridStockActual.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridStockActual.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridStockActual.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.gridStockActual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridStockActual.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.ProductoActual, Me.Stock, Me.nomTalla, Me.nomColor, Me.ConsInterno, Me.CosteActual, Me.Valor, Me.TipoProd, Me.codInterno, Me.nombreTipo, Me.Ticket, Me.stockTextil, Me.valorTextil, Me.costeTextil})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridStockActual.DefaultCellStyle = DataGridViewCellStyle7
        Me.gridStockActual.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridStockActual.Location = New System.Drawing.Point(2, 23)
        Me.gridStockActual.Name = "gridStockActual"
        Me.gridStockActual.ReadOnly = True
        Me.gridStockActual.RowHeadersVisible = False
        Me.gridStockActual.RowTemplate.Height = 40
        Me.gridStockActual.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridStockActual.Size = New System.Drawing.Size(1160, 432)
        Me.gridStockActual.TabIndex = 5
        '
        'Codigo
        '
        Me.Codigo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Codigo.DataPropertyName = "Codigo"
        Me.Codigo.FillWeight = 150.0!
        Me.Codigo.HeaderText = "Codigo"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        '
        'ProductoActual
        '
        Me.ProductoActual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ProductoActual.DataPropertyName = "Producto"
        Me.ProductoActual.HeaderText = "Producto"
        Me.ProductoActual.Name = "ProductoActual"
        Me.ProductoActual.ReadOnly = True
        '
        'Stock
        '
        Me.Stock.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Stock.DataPropertyName = "stockActual"
        Me.Stock.FillWeight = 150.0!
        Me.Stock.HeaderText = "Stock"
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        '
        'nomTalla
        '
        Me.nomTalla.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nomTalla.DataPropertyName = "nomTalla"
        Me.nomTalla.FillWeight = 150.0!
        Me.nomTalla.HeaderText = "Talla"
        Me.nomTalla.Name = "nomTalla"
        Me.nomTalla.ReadOnly = True
        '
        'nomColor
        '
        Me.nomColor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nomColor.DataPropertyName = "nomColor"
        Me.nomColor.FillWeight = 150.0!
        Me.nomColor.HeaderText = "Color"
        Me.nomColor.Name = "nomColor"
        Me.nomColor.ReadOnly = True
        '
        'ConsInterno
        '
        Me.ConsInterno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ConsInterno.DataPropertyName = "cInternoActual"
        Me.ConsInterno.FillWeight = 150.0!
        Me.ConsInterno.HeaderText = "Consumo interno"
        Me.ConsInterno.Name = "ConsInterno"
        Me.ConsInterno.ReadOnly = True
        '
        'CosteActual
        '
        Me.CosteActual.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CosteActual.DataPropertyName = "costeActual"
        Me.CosteActual.FillWeight = 150.0!
        Me.CosteActual.HeaderText = "Coste"
        Me.CosteActual.Name = "CosteActual"
        Me.CosteActual.ReadOnly = True
        '
        'Valor
        '
        Me.Valor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Valor.DataPropertyName = "valorActual"
        DataGridViewCellStyle6.Format = "C"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Valor.DefaultCellStyle = DataGridViewCellStyle6
        Me.Valor.FillWeight = 150.0!
        Me.Valor.HeaderText = "Valor"
        Me.Valor.Name = "Valor"
        Me.Valor.ReadOnly = True
        '
        'TipoProd
        '
        Me.TipoProd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TipoProd.DataPropertyName = "tipoProducto"
        Me.TipoProd.FillWeight = 150.0!
        Me.TipoProd.HeaderText = "Tipo"
        Me.TipoProd.Name = "TipoProd"
        Me.TipoProd.ReadOnly = True
        Me.TipoProd.Visible = False
        '
        'codInterno
        '
        Me.codInterno.DataPropertyName = "codInterno"
        Me.codInterno.HeaderText = "codInterno"
        Me.codInterno.Name = "codInterno"
        Me.codInterno.ReadOnly = True
        Me.codInterno.Visible = False
        '
        'nombreTipo
        '
        Me.nombreTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.nombreTipo.DataPropertyName = "nombreTipo"
        Me.nombreTipo.HeaderText = "Tipo"
        Me.nombreTipo.Name = "nombreTipo"
        Me.nombreTipo.ReadOnly = True
        '
        'Ticket
        '
        Me.Ticket.DataPropertyName = "Ticket"
        Me.Ticket.HeaderText = "Ticket"
        Me.Ticket.Name = "Ticket"
        Me.Ticket.ReadOnly = True
        Me.Ticket.Visible = False
        '
        'stockTextil
        '
        Me.stockTextil.DataPropertyName = "stockTextil"
        Me.stockTextil.HeaderText = "stockTextil"
        Me.stockTextil.Name = "stockTextil"
        Me.stockTextil.ReadOnly = True
        Me.stockTextil.Visible = False
        '
        'valorTextil
        '
        Me.valorTextil.DataPropertyName = "valorTextil"
        Me.valorTextil.HeaderText = "valorTextil"
        Me.valorTextil.Name = "valorTextil"
        Me.valorTextil.ReadOnly = True
        Me.valorTextil.Visible = False
        '
        'costeTextil
        '
        Me.costeTextil.DataPropertyName = "costeTextil"
        Me.costeTextil.HeaderText = "costeTextil"
        Me.costeTextil.Name = "costeTextil"
        Me.costeTextil.ReadOnly = True
        Me.costeTextil.Visible = False
        '
        'gridStock
        '
        Me.gridStock.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gridStock.AllowUserToAddRows = False
        Me.gridStock.AllowUserToDeleteRows = False
        Me.gridStock.AllowUserToResizeColumns = False
        Me.gridStock.AllowUserToResizeRows = False
        Me.gridStock.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.gridStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridStock.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.gridStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridStock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.num_movimiento, Me.Fecha, Me.Producto, Me.Cantidad, Me.Coste, Me.Tipo, Me.Generado, Me.ObservacionR, Me.Pedido, Me.NomEmpleado, Me.codEmpleado, Me.tipoMov, Me.tipotmp})
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridStock.DefaultCellStyle = DataGridViewCellStyle21
        Me.gridStock.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridStock.Location = New System.Drawing.Point(118, 49)
        Me.gridStock.Name = "gridStock"
        Me.gridStock.ReadOnly = True
        Me.gridStock.RowHeadersVisible = False
        Me.gridStock.RowTemplate.Height = 40
        Me.gridStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridStock.Size = New System.Drawing.Size(1170, 533)
        Me.gridStock.TabIndex = 3
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button4.Location = New System.Drawing.Point(118, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(96, 43)
        Me.Button4.TabIndex = 21
        Me.Button4.Text = "Stock Actual Valorado"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmdStock
        '
        Me.cmdStock.BackColor = System.Drawing.Color.White
        Me.cmdStock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdStock.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdStock.Image = CType(resources.GetObject("cmdStock.Image"), System.Drawing.Image)
        Me.cmdStock.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdStock.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdStock.Location = New System.Drawing.Point(0, 338)
        Me.cmdStock.Name = "cmdStock"
        Me.cmdStock.Size = New System.Drawing.Size(112, 60)
        Me.cmdStock.TabIndex = 15
        Me.cmdStock.Text = "Stock"
        Me.cmdStock.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdStock.UseVisualStyleBackColor = False
        '
        'cmdBajaConsumo
        '
        Me.cmdBajaConsumo.BackColor = System.Drawing.Color.DarkGray
        Me.cmdBajaConsumo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBajaConsumo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdBajaConsumo.Image = CType(resources.GetObject("cmdBajaConsumo.Image"), System.Drawing.Image)
        Me.cmdBajaConsumo.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBajaConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBajaConsumo.Location = New System.Drawing.Point(0, 48)
        Me.cmdBajaConsumo.Name = "cmdBajaConsumo"
        Me.cmdBajaConsumo.Size = New System.Drawing.Size(112, 60)
        Me.cmdBajaConsumo.TabIndex = 17
        Me.cmdBajaConsumo.Text = "Salidas de inventario"
        Me.cmdBajaConsumo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBajaConsumo.UseVisualStyleBackColor = False
        '
        'cmdDevConsumo
        '
        Me.cmdDevConsumo.BackColor = System.Drawing.Color.LightGray
        Me.cmdDevConsumo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDevConsumo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdDevConsumo.Image = CType(resources.GetObject("cmdDevConsumo.Image"), System.Drawing.Image)
        Me.cmdDevConsumo.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDevConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevConsumo.Location = New System.Drawing.Point(0, 80)
        Me.cmdDevConsumo.Name = "cmdDevConsumo"
        Me.cmdDevConsumo.Size = New System.Drawing.Size(112, 60)
        Me.cmdDevConsumo.TabIndex = 16
        Me.cmdDevConsumo.Text = "Entradas de inventario"
        Me.cmdDevConsumo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDevConsumo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdDevConsumo.UseVisualStyleBackColor = False
        '
        'cmdTraspasos
        '
        Me.cmdTraspasos.BackColor = System.Drawing.Color.Pink
        Me.cmdTraspasos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTraspasos.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdTraspasos.Image = CType(resources.GetObject("cmdTraspasos.Image"), System.Drawing.Image)
        Me.cmdTraspasos.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdTraspasos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTraspasos.Location = New System.Drawing.Point(0, 146)
        Me.cmdTraspasos.Name = "cmdTraspasos"
        Me.cmdTraspasos.Size = New System.Drawing.Size(112, 60)
        Me.cmdTraspasos.TabIndex = 11
        Me.cmdTraspasos.Text = "Traspasos"
        Me.cmdTraspasos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTraspasos.UseVisualStyleBackColor = False
        '
        'cmdDevProv
        '
        Me.cmdDevProv.BackColor = System.Drawing.Color.Thistle
        Me.cmdDevProv.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDevProv.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdDevProv.Image = CType(resources.GetObject("cmdDevProv.Image"), System.Drawing.Image)
        Me.cmdDevProv.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDevProv.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevProv.Location = New System.Drawing.Point(0, 210)
        Me.cmdDevProv.Name = "cmdDevProv"
        Me.cmdDevProv.Size = New System.Drawing.Size(112, 60)
        Me.cmdDevProv.TabIndex = 12
        Me.cmdDevProv.Text = "Dev. Proveedor"
        Me.cmdDevProv.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDevProv.UseVisualStyleBackColor = False
        '
        'cmdInventarios
        '
        Me.cmdInventarios.BackColor = System.Drawing.Color.Turquoise
        Me.cmdInventarios.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdInventarios.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdInventarios.Image = CType(resources.GetObject("cmdInventarios.Image"), System.Drawing.Image)
        Me.cmdInventarios.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdInventarios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdInventarios.Location = New System.Drawing.Point(0, 274)
        Me.cmdInventarios.Name = "cmdInventarios"
        Me.cmdInventarios.Size = New System.Drawing.Size(112, 60)
        Me.cmdInventarios.TabIndex = 13
        Me.cmdInventarios.Text = "Inventarios"
        Me.cmdInventarios.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdInventarios.UseVisualStyleBackColor = False
        '
        'cmdRegularizaciones
        '
        Me.cmdRegularizaciones.BackColor = System.Drawing.Color.PaleVioletRed
        Me.cmdRegularizaciones.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRegularizaciones.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdRegularizaciones.Image = CType(resources.GetObject("cmdRegularizaciones.Image"), System.Drawing.Image)
        Me.cmdRegularizaciones.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdRegularizaciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegularizaciones.Location = New System.Drawing.Point(0, 338)
        Me.cmdRegularizaciones.Name = "cmdRegularizaciones"
        Me.cmdRegularizaciones.Size = New System.Drawing.Size(112, 60)
        Me.cmdRegularizaciones.TabIndex = 14
        Me.cmdRegularizaciones.Text = "Regularizaciones"
        Me.cmdRegularizaciones.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRegularizaciones.UseVisualStyleBackColor = False
        '
        'cmdDevVentas
        '
        Me.cmdDevVentas.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmdDevVentas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDevVentas.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdDevVentas.Image = CType(resources.GetObject("cmdDevVentas.Image"), System.Drawing.Image)
        Me.cmdDevVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDevVentas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevVentas.Location = New System.Drawing.Point(0, 402)
        Me.cmdDevVentas.Name = "cmdDevVentas"
        Me.cmdDevVentas.Size = New System.Drawing.Size(112, 60)
        Me.cmdDevVentas.TabIndex = 18
        Me.cmdDevVentas.Text = "Devoluciones"
        Me.cmdDevVentas.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDevVentas.UseVisualStyleBackColor = False
        '
        'cmdVentas
        '
        Me.cmdVentas.BackColor = System.Drawing.Color.PeachPuff
        Me.cmdVentas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdVentas.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdVentas.Image = CType(resources.GetObject("cmdVentas.Image"), System.Drawing.Image)
        Me.cmdVentas.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdVentas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdVentas.Location = New System.Drawing.Point(0, 466)
        Me.cmdVentas.Name = "cmdVentas"
        Me.cmdVentas.Size = New System.Drawing.Size(112, 60)
        Me.cmdVentas.TabIndex = 19
        Me.cmdVentas.Text = "Ventas"
        Me.cmdVentas.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVentas.UseVisualStyleBackColor = False
        '
        'cmdEntradas
        '
        Me.cmdEntradas.BackColor = System.Drawing.Color.LavenderBlush
        Me.cmdEntradas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEntradas.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdEntradas.Image = CType(resources.GetObject("cmdEntradas.Image"), System.Drawing.Image)
        Me.cmdEntradas.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEntradas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEntradas.Location = New System.Drawing.Point(0, 530)
        Me.cmdEntradas.Name = "cmdEntradas"
        Me.cmdEntradas.Size = New System.Drawing.Size(112, 60)
        Me.cmdEntradas.TabIndex = 20
        Me.cmdEntradas.Text = "Entradas"
        Me.cmdEntradas.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEntradas.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Salir.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(3, 594)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(108, 40)
        Me.cmd_Salir.TabIndex = 23
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Ayuda.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(3, 544)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(108, 40)
        Me.cmd_Ayuda.TabIndex = 23
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 584)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(113, 54)
        Me.fr_SeparacionH1.TabIndex = 22
        '
        'cmdImprimirValStock
        '
        Me.cmdImprimirValStock.BackColor = System.Drawing.Color.White
        Me.cmdImprimirValStock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdImprimirValStock.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdImprimirValStock.Image = CType(resources.GetObject("cmdImprimirValStock.Image"), System.Drawing.Image)
        Me.cmdImprimirValStock.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdImprimirValStock.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdImprimirValStock.Location = New System.Drawing.Point(1045, 35)
        Me.cmdImprimirValStock.Name = "cmdImprimirValStock"
        Me.cmdImprimirValStock.Size = New System.Drawing.Size(235, 47)
        Me.cmdImprimirValStock.TabIndex = 34
        Me.cmdImprimirValStock.Text = "Stock Actual Valorado"
        Me.cmdImprimirValStock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdImprimirValStock.UseVisualStyleBackColor = False
        Me.cmdImprimirValStock.Visible = False
        '
        'cmdLimpiar
        '
        Me.cmdLimpiar.BackColor = System.Drawing.Color.White
        Me.cmdLimpiar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLimpiar.Image = CType(resources.GetObject("cmdLimpiar.Image"), System.Drawing.Image)
        Me.cmdLimpiar.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLimpiar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLimpiar.Location = New System.Drawing.Point(1229, 88)
        Me.cmdLimpiar.Name = "cmdLimpiar"
        Me.cmdLimpiar.Size = New System.Drawing.Size(60, 45)
        Me.cmdLimpiar.TabIndex = 9
        Me.cmdLimpiar.Text = "&Limpiar"
        Me.cmdLimpiar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLimpiar.UseVisualStyleBackColor = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.Color.White
        Me.cmdBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBuscar.Image = CType(resources.GetObject("cmdBuscar.Image"), System.Drawing.Image)
        Me.cmdBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBuscar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBuscar.Location = New System.Drawing.Point(1229, 38)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.Size = New System.Drawing.Size(60, 45)
        Me.cmdBuscar.TabIndex = 8
        Me.cmdBuscar.Text = "&Buscar"
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(953, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Codigo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(724, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Desde"
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(825, 47)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(118, 27)
        Me.dtpHasta.TabIndex = 1
        '
        'dtpDesde
        '
        Me.dtpDesde.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(766, 47)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(118, 27)
        Me.dtpDesde.TabIndex = 0
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(0, 0)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(200, 72)
        Me.ImagenTitulo.TabIndex = 2
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 30.0!, System.Drawing.FontStyle.Regular)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(199, 1)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(321, 50)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Movimientos de stock"
        '
        'num_movimiento
        '
        Me.num_movimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.num_movimiento.DataPropertyName = "num_movimiento"
        Me.num_movimiento.FillWeight = 150.0!
        Me.num_movimiento.HeaderText = "Número"
        Me.num_movimiento.Name = "num_movimiento"
        Me.num_movimiento.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Fecha.DataPropertyName = "Fecha"
        DataGridViewCellStyle11.Format = "d"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.Fecha.DefaultCellStyle = DataGridViewCellStyle11
        Me.Fecha.FillWeight = 150.0!
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        '
        'Producto
        '
        Me.Producto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Producto.DataPropertyName = "Producto"
        Me.Producto.HeaderText = "Producto"
        Me.Producto.Name = "Producto"
        Me.Producto.ReadOnly = True
        '
        'Cantidad
        '
        Me.Cantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Cantidad.DataPropertyName = "Cantidad"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.NullValue = Nothing
        Me.Cantidad.DefaultCellStyle = DataGridViewCellStyle12
        Me.Cantidad.FillWeight = 150.0!
        Me.Cantidad.HeaderText = "Cantidad"
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.ReadOnly = True
        '
        'Coste
        '
        Me.Coste.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Coste.DataPropertyName = "costeActual"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Format = "C"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.Coste.DefaultCellStyle = DataGridViewCellStyle13
        Me.Coste.FillWeight = 150.0!
        Me.Coste.HeaderText = "Coste"
        Me.Coste.Name = "Coste"
        Me.Coste.ReadOnly = True
        '
        'Tipo
        '
        Me.Tipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Tipo.DataPropertyName = "tipoProducto"
        Me.Tipo.FillWeight = 150.0!
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.ReadOnly = True
        '
        'Generado
        '
        Me.Generado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Generado.DataPropertyName = "Movimiento"
        Me.Generado.FillWeight = 150.0!
        Me.Generado.HeaderText = "Generado x"
        Me.Generado.Name = "Generado"
        Me.Generado.ReadOnly = True
        '
        'ObservacionR
        '
        Me.ObservacionR.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ObservacionR.DataPropertyName = "ObservacionR"
        Me.ObservacionR.FillWeight = 150.0!
        Me.ObservacionR.HeaderText = "Observación"
        Me.ObservacionR.Name = "ObservacionR"
        Me.ObservacionR.ReadOnly = True
        '
        'Pedido
        '
        Me.Pedido.DataPropertyName = "Pedido"
        Me.Pedido.HeaderText = "Pedido"
        Me.Pedido.Name = "Pedido"
        Me.Pedido.ReadOnly = True
        Me.Pedido.Visible = False
        '
        'NomEmpleado
        '
        Me.NomEmpleado.DataPropertyName = "NomEmpleado"
        Me.NomEmpleado.HeaderText = "NomEmpleado"
        Me.NomEmpleado.Name = "NomEmpleado"
        Me.NomEmpleado.ReadOnly = True
        Me.NomEmpleado.Visible = False
        '
        'codEmpleado
        '
        Me.codEmpleado.DataPropertyName = "codEmpleado"
        Me.codEmpleado.HeaderText = "codEmpleado"
        Me.codEmpleado.Name = "codEmpleado"
        Me.codEmpleado.ReadOnly = True
        Me.codEmpleado.Visible = False
        '
        'tipoMov
        '
        Me.tipoMov.DataPropertyName = "tipoMov"
        Me.tipoMov.HeaderText = "tipoMov"
        Me.tipoMov.Name = "tipoMov"
        Me.tipoMov.ReadOnly = True
        Me.tipoMov.Visible = False
        '
        'tipotmp
        '
        Me.tipotmp.DataPropertyName = "tipotmp"
        Me.tipotmp.HeaderText = "tipotmp"
        Me.tipotmp.Name = "tipotmp"
        Me.tipotmp.ReadOnly = True
        Me.tipotmp.Visible = False
        '
        'frmMovimientos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1286, 720)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1280, 720)
        Me.Name = "frmMovimientos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock - Movimientos de stock"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.frHijo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.frValInventarios.ResumeLayout(False)
        Me.frValInventarios.PerformLayout()
        CType(Me.gridInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frStockActual.ResumeLayout(False)
        Me.frStockActual.PerformLayout()
        CType(Me.gridStockActual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
