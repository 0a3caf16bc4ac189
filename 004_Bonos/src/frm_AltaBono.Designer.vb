Partial Class frm_AltaBono
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_AltaBono))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me._components)
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.ChildFrame = New System.Windows.Forms.Panel()
        Me.cmdHojaSeguimiento = New System.Windows.Forms.Button()
        Me.cmdProgramarCitas = New System.Windows.Forms.Button()
        Me.cmdDevolucion = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdModificarBono = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.gridConsumos = New System.Windows.Forms.DataGridView()
        Me.empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaconsumo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cmdBonosActivos = New System.Windows.Forms.Button()
        Me.cmdHistorico = New System.Windows.Forms.Button()
        Me.cmdCaducados = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBuscaCliente = New System.Windows.Forms.TextBox()
        Me.gridBonos = New System.Windows.Forms.DataGridView()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha_Desde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha_Hasta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombrecliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombreservicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombreempleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sesiones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codservicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codfpago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sesionesutilizadas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fpago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.frServicios = New System.Windows.Forms.Panel()
        Me.btnTactil = New System.Windows.Forms.Button()
        Me.frTactil = New System.Windows.Forms.Panel()
        Me.panelServicios = New PanelTactil.PanelTactil()
        Me.btnLista = New System.Windows.Forms.Button()
        Me.cmdBuscarServicios = New System.Windows.Forms.Button()
        Me.frLista = New System.Windows.Forms.Panel()
        Me.gridServicios = New System.Windows.Forms.DataGridView()
        Me.codigocliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombreserv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.precioserv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblNomSeccion = New System.Windows.Forms.Label()
        Me.panelSecciones = New PanelTactil.PanelTactil()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdBuscarClientes = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.cmdAyudaHtml = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTBEnviado = New System.Windows.Forms.Label()
        Me.ChildFrame.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.gridConsumos,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.gridBonos,System.ComponentModel.ISupportInitialize).BeginInit
        Me.frServicios.SuspendLayout
        Me.frTactil.SuspendLayout
        Me.frLista.SuspendLayout
        CType(Me.gridServicios,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel2.SuspendLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Bandera,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Frame4.SuspendLayout
        Me.fr_cabecera.SuspendLayout
        Me.SuspendLayout
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 30000
        '
        'LblInfo_Zoom3
        '
        resources.ApplyResources(Me.LblInfo_Zoom3, "LblInfo_Zoom3")
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        '
        'LblInfo_Zoom4
        '
        resources.ApplyResources(Me.LblInfo_Zoom4, "LblInfo_Zoom4")
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        '
        'LblInfo_Zoom1
        '
        resources.ApplyResources(Me.LblInfo_Zoom1, "LblInfo_Zoom1")
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        '
        'lblInfo_bandera
        '
        resources.ApplyResources(Me.lblInfo_bandera, "lblInfo_bandera")
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        '
        'LblInfo_Zoom2
        '
        resources.ApplyResources(Me.LblInfo_Zoom2, "LblInfo_Zoom2")
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        '
        'ChildFrame
        '
        Me.ChildFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(149,Byte),Integer), CType(CType(179,Byte),Integer), CType(CType(215,Byte),Integer))
        Me.ChildFrame.Controls.Add(Me.cmdHojaSeguimiento)
        Me.ChildFrame.Controls.Add(Me.cmdProgramarCitas)
        Me.ChildFrame.Controls.Add(Me.cmdDevolucion)
        Me.ChildFrame.Controls.Add(Me.Panel1)
        Me.ChildFrame.Controls.Add(Me.frServicios)
        Me.ChildFrame.Controls.Add(Me.cmd_Ayuda)
        Me.ChildFrame.Controls.Add(Me.cmdEliminar)
        Me.ChildFrame.Controls.Add(Me.Panel2)
        Me.ChildFrame.Controls.Add(Me.cmdBuscarClientes)
        Me.ChildFrame.Controls.Add(Me.cmd_Salir)
        Me.ChildFrame.Controls.Add(Me.PictureBox1)
        Me.ChildFrame.Controls.Add(Me.Label2)
        Me.ChildFrame.Controls.Add(Me.txtnombre)
        Me.ChildFrame.Controls.Add(Me.fr_SeparacionH1)
        Me.ChildFrame.Controls.Add(Me.cmdAyudaHtml)
        resources.ApplyResources(Me.ChildFrame, "frHijo")
        Me.ChildFrame.Name = "frHijo"
        '
        'cmdHojaSeguimiento
        '
        Me.cmdHojaSeguimiento.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdHojaSeguimiento, "cmdHojaSeguimiento")
        Me.cmdHojaSeguimiento.Name = "cmdHojaSeguimiento"
        Me.cmdHojaSeguimiento.UseVisualStyleBackColor = false
        '
        'cmdProgramarCitas
        '
        Me.cmdProgramarCitas.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdProgramarCitas, "cmdProgramarCitas")
        Me.cmdProgramarCitas.Name = "cmdProgramarCitas"
        Me.cmdProgramarCitas.UseVisualStyleBackColor = false
        '
        'cmdDevolucion
        '
        Me.cmdDevolucion.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdDevolucion, "cmdDevolucion")
        Me.cmdDevolucion.Name = "cmdDevolucion"
        Me.cmdDevolucion.UseVisualStyleBackColor = false
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblTBEnviado)
        Me.Panel1.Controls.Add(Me.cmdModificarBono)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.gridConsumos)
        Me.Panel1.Controls.Add(Me.cmdBonosActivos)
        Me.Panel1.Controls.Add(Me.cmdHistorico)
        Me.Panel1.Controls.Add(Me.cmdCaducados)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtBuscaCliente)
        Me.Panel1.Controls.Add(Me.gridBonos)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'cmdModificarBono
        '
        Me.cmdModificarBono.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdModificarBono, "cmdModificarBono")
        Me.cmdModificarBono.Name = "cmdModificarBono"
        Me.cmdModificarBono.UseVisualStyleBackColor = false
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.Name = "Label11"
        '
        'gridConsumos
        '
        Me.gridConsumos.AllowUserToAddRows = false
        Me.gridConsumos.AllowUserToDeleteRows = false
        Me.gridConsumos.AllowUserToOrderColumns = false
        Me.gridConsumos.BackgroundColor = System.Drawing.Color.White
        Me.gridConsumos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridConsumos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.empleado, Me.indice, Me.fechaconsumo, Me.Eliminar})
        resources.ApplyResources(Me.gridConsumos, "gridConsumos")
        Me.gridConsumos.Name = "gridConsumos"
        Me.gridConsumos.ReadOnly = true
        Me.gridConsumos.RowHeadersVisible = false
        '
        'empleado
        '
        Me.empleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.empleado.DataPropertyName = "empleado"
        resources.ApplyResources(Me.empleado, "empleado")
        Me.empleado.Name = "empleado"
        Me.empleado.ReadOnly = true
        '
        'indice
        '
        Me.indice.DataPropertyName = "indice"
        resources.ApplyResources(Me.indice, "indice")
        Me.indice.Name = "indice"
        Me.indice.ReadOnly = true
        '
        'fechaconsumo
        '
        Me.fechaconsumo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fechaconsumo.DataPropertyName = "fecha"
        resources.ApplyResources(Me.fechaconsumo, "fechaconsumo")
        Me.fechaconsumo.Name = "fechaconsumo"
        Me.fechaconsumo.ReadOnly = true
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Eliminar.FillWeight = 50!
        resources.ApplyResources(Me.Eliminar, "Eliminar")
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"),System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.ReadOnly = true
        '
        'cmdBonosActivos
        '
        Me.cmdBonosActivos.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdBonosActivos, "cmdBonosActivos")
        Me.cmdBonosActivos.Name = "cmdBonosActivos"
        Me.cmdBonosActivos.UseVisualStyleBackColor = false
        '
        'cmdHistorico
        '
        Me.cmdHistorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdHistorico, "cmdHistorico")
        Me.cmdHistorico.Name = "cmdHistorico"
        Me.cmdHistorico.UseVisualStyleBackColor = false
        '
        'cmdCaducados
        '
        Me.cmdCaducados.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdCaducados, "cmdCaducados")
        Me.cmdCaducados.Name = "cmdCaducados"
        Me.cmdCaducados.UseVisualStyleBackColor = false
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = false
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Name = "Label3"
        '
        'txtBuscaCliente
        '
        Me.txtBuscaCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtBuscaCliente, "txtBuscaCliente")
        Me.txtBuscaCliente.Name = "txtBuscaCliente"
        Me.txtBuscaCliente.Tag = "NOCARGARIDIOMA"
        '
        'gridBonos
        '
        Me.gridBonos.AllowUserToAddRows = false
        Me.gridBonos.AllowUserToDeleteRows = false
        Me.gridBonos.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridBonos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridBonos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridBonos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numero, Me.Fecha_Desde, Me.Fecha_Hasta, Me.nombrecliente, Me.codCliente, Me.nombreservicio, Me.fecha, Me.nombreempleado, Me.sesiones, Me.codservicio, Me.codfpago, Me.sesionesutilizadas, Me.precio, Me.fpago})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridBonos.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.gridBonos, "gridBonos")
        Me.gridBonos.Name = "gridBonos"
        Me.gridBonos.ReadOnly = true
        Me.gridBonos.RowHeadersVisible = false
        Me.gridBonos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'numero
        '
        Me.numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.numero.DataPropertyName = "numero"
        Me.numero.FillWeight = 90!
        resources.ApplyResources(Me.numero, "numero")
        Me.numero.Name = "numero"
        Me.numero.ReadOnly = true
        '
        'Fecha_Desde
        '
        Me.Fecha_Desde.DataPropertyName = "Fecha_Desde"
        resources.ApplyResources(Me.Fecha_Desde, "Fecha_Desde")
        Me.Fecha_Desde.Name = "Fecha_Desde"
        Me.Fecha_Desde.ReadOnly = true
        '
        'Fecha_Hasta
        '
        Me.Fecha_Hasta.DataPropertyName = "Fecha_Hasta"
        resources.ApplyResources(Me.Fecha_Hasta, "Fecha_Hasta")
        Me.Fecha_Hasta.Name = "Fecha_Hasta"
        Me.Fecha_Hasta.ReadOnly = true
        '
        'nombrecliente
        '
        Me.nombrecliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombrecliente.DataPropertyName = "nombrecliente"
        Me.nombrecliente.FillWeight = 150!
        resources.ApplyResources(Me.nombrecliente, "nombrecliente")
        Me.nombrecliente.Name = "nombrecliente"
        Me.nombrecliente.ReadOnly = true
        '
        'codCliente
        '
        Me.codCliente.DataPropertyName = "codCliente"
        resources.ApplyResources(Me.codCliente, "codCliente")
        Me.codCliente.Name = "codCliente"
        Me.codCliente.ReadOnly = true
        '
        'nombreservicio
        '
        Me.nombreservicio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombreservicio.DataPropertyName = "nombreservicio"
        Me.nombreservicio.FillWeight = 150!
        resources.ApplyResources(Me.nombreservicio, "nombreservicio")
        Me.nombreservicio.Name = "nombreservicio"
        Me.nombreservicio.ReadOnly = true
        '
        'fecha
        '
        Me.fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fecha.DataPropertyName = "fecha"
        resources.ApplyResources(Me.fecha, "fecha")
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = true
        '
        'nombreempleado
        '
        Me.nombreempleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombreempleado.DataPropertyName = "nombreempleado"
        Me.nombreempleado.FillWeight = 150!
        resources.ApplyResources(Me.nombreempleado, "nombreempleado")
        Me.nombreempleado.Name = "nombreempleado"
        Me.nombreempleado.ReadOnly = true
        '
        'sesiones
        '
        Me.sesiones.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.sesiones.DataPropertyName = "sesiones"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.sesiones.DefaultCellStyle = DataGridViewCellStyle3
        Me.sesiones.FillWeight = 75!
        resources.ApplyResources(Me.sesiones, "sesiones")
        Me.sesiones.Name = "sesiones"
        Me.sesiones.ReadOnly = true
        '
        'codservicio
        '
        Me.codservicio.DataPropertyName = "codservicio"
        resources.ApplyResources(Me.codservicio, "codservicio")
        Me.codservicio.Name = "codservicio"
        Me.codservicio.ReadOnly = true
        '
        'codfpago
        '
        Me.codfpago.DataPropertyName = "codfpago"
        resources.ApplyResources(Me.codfpago, "codfpago")
        Me.codfpago.Name = "codfpago"
        Me.codfpago.ReadOnly = true
        '
        'sesionesutilizadas
        '
        Me.sesionesutilizadas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.sesionesutilizadas.DataPropertyName = "sesionesutilizadas"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.sesionesutilizadas.DefaultCellStyle = DataGridViewCellStyle4
        Me.sesionesutilizadas.FillWeight = 75!
        resources.ApplyResources(Me.sesionesutilizadas, "sesionesutilizadas")
        Me.sesionesutilizadas.Name = "sesionesutilizadas"
        Me.sesionesutilizadas.ReadOnly = true
        '
        'precio
        '
        Me.precio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.precio.DataPropertyName = "importe"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.precio.DefaultCellStyle = DataGridViewCellStyle5
        Me.precio.FillWeight = 75!
        resources.ApplyResources(Me.precio, "precio")
        Me.precio.Name = "precio"
        Me.precio.ReadOnly = true
        '
        'fpago
        '
        Me.fpago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fpago.DataPropertyName = "nombrefpago"
        Me.fpago.FillWeight = 75!
        resources.ApplyResources(Me.fpago, "fpago")
        Me.fpago.Name = "fpago"
        Me.fpago.ReadOnly = true
        '
        'frServicios
        '
        Me.frServicios.Controls.Add(Me.btnTactil)
        Me.frServicios.Controls.Add(Me.frTactil)
        Me.frServicios.Controls.Add(Me.btnLista)
        Me.frServicios.Controls.Add(Me.cmdBuscarServicios)
        Me.frServicios.Controls.Add(Me.frLista)
        resources.ApplyResources(Me.frServicios, "frServicios")
        Me.frServicios.Name = "frServicios"
        Me.frServicios.Tag = "NOCARGARIDIOMA"
        '
        'btnTactil
        '
        Me.btnTactil.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.btnTactil, "btnTactil")
        Me.btnTactil.Name = "btnTactil"
        Me.btnTactil.UseVisualStyleBackColor = false
        '
        'frTactil
        '
        Me.frTactil.Controls.Add(Me.panelServicios)
        resources.ApplyResources(Me.frTactil, "frTactil")
        Me.frTactil.Name = "frTactil"
        '
        'panelServicios
        '
        Me.panelServicios.BackColor = System.Drawing.Color.FromArgb(CType(CType(149,Byte),Integer), CType(CType(179,Byte),Integer), CType(CType(215,Byte),Integer))
        Me.panelServicios.ColorActivado = true
        Me.panelServicios.ColorFondoPanel = System.Drawing.Color.FromArgb(CType(CType(149,Byte),Integer), CType(CType(179,Byte),Integer), CType(CType(215,Byte),Integer))
        Me.panelServicios.ColorVisible = true
        Me.panelServicios.FlechaDerVisible = true
        Me.panelServicios.FlechaIzqVisible = true
        resources.ApplyResources(Me.panelServicios, "panelServicios")
        Me.panelServicios.MovimientoActivado = true
        Me.panelServicios.MovimientoVisible = true
        Me.panelServicios.Name = "panelServicios"
        Me.panelServicios.NumColumnasPanelInterno = 4
        Me.panelServicios.NumFilasPanelInterno = 5
        '
        'btnLista
        '
        Me.btnLista.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.btnLista, "btnLista")
        Me.btnLista.Name = "btnLista"
        Me.btnLista.UseVisualStyleBackColor = false
        '
        'cmdBuscarServicios
        '
        Me.cmdBuscarServicios.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdBuscarServicios, "cmdBuscarServicios")
        Me.cmdBuscarServicios.Name = "cmdBuscarServicios"
        Me.cmdBuscarServicios.UseVisualStyleBackColor = false
        '
        'frLista
        '
        Me.frLista.Controls.Add(Me.gridServicios)
        resources.ApplyResources(Me.frLista, "frLista")
        Me.frLista.Name = "frLista"
        '
        'gridServicios
        '
        Me.gridServicios.AllowUserToAddRows = false
        Me.gridServicios.AllowUserToDeleteRows = false
        Me.gridServicios.AllowUserToOrderColumns = false
        Me.gridServicios.BackgroundColor = System.Drawing.Color.White
        Me.gridServicios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridServicios.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigocliente, Me.codigo, Me.nombreserv, Me.precioserv})
        resources.ApplyResources(Me.gridServicios, "gridServicios")
        Me.gridServicios.Name = "gridServicios"
        Me.gridServicios.ReadOnly = true
        Me.gridServicios.RowHeadersVisible = false
        '
        'codigocliente
        '
        Me.codigocliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codigocliente.DataPropertyName = "codigocliente"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.codigocliente.DefaultCellStyle = DataGridViewCellStyle6
        Me.codigocliente.FillWeight = 50!
        resources.ApplyResources(Me.codigocliente, "codigocliente")
        Me.codigocliente.Name = "codigocliente"
        Me.codigocliente.ReadOnly = true
        '
        'codigo
        '
        Me.codigo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codigo.DataPropertyName = "codigo"
        resources.ApplyResources(Me.codigo, "codigo")
        Me.codigo.Name = "codigo"
        Me.codigo.ReadOnly = true
        '
        'nombreserv
        '
        Me.nombreserv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombreserv.DataPropertyName = "nombreServicio"
        Me.nombreserv.FillWeight = 150!
        resources.ApplyResources(Me.nombreserv, "nombreserv")
        Me.nombreserv.Name = "nombreserv"
        Me.nombreserv.ReadOnly = true
        '
        'precioserv
        '
        Me.precioserv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.precioserv.DataPropertyName = "precio"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.precioserv.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.precioserv, "precioserv")
        Me.precioserv.Name = "precioserv"
        Me.precioserv.ReadOnly = true
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmd_Ayuda, "cmd_Ayuda")
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.UseVisualStyleBackColor = false
        '
        'cmdEliminar
        '
        Me.cmdEliminar.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdEliminar, "cmdEliminar")
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.UseVisualStyleBackColor = false
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblNomSeccion)
        Me.Panel2.Controls.Add(Me.panelSecciones)
        Me.Panel2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblNomSeccion
        '
        resources.ApplyResources(Me.lblNomSeccion, "lblNomSeccion")
        Me.lblNomSeccion.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomSeccion.Name = "lblNomSeccion"
        '
        'panelSecciones
        '
        Me.panelSecciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(149,Byte),Integer), CType(CType(179,Byte),Integer), CType(CType(215,Byte),Integer))
        Me.panelSecciones.ColorActivado = true
        Me.panelSecciones.ColorFondoPanel = System.Drawing.Color.FromArgb(CType(CType(149,Byte),Integer), CType(CType(179,Byte),Integer), CType(CType(215,Byte),Integer))
        Me.panelSecciones.ColorVisible = true
        Me.panelSecciones.FlechaDerVisible = true
        Me.panelSecciones.FlechaIzqVisible = true
        resources.ApplyResources(Me.panelSecciones, "panelSecciones")
        Me.panelSecciones.MovimientoActivado = true
        Me.panelSecciones.MovimientoVisible = true
        Me.panelSecciones.Name = "panelSecciones"
        Me.panelSecciones.NumColumnasPanelInterno = 0
        Me.panelSecciones.NumFilasPanelInterno = 0
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Name = "Label1"
        '
        'cmdBuscarClientes
        '
        Me.cmdBuscarClientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdBuscarClientes, "cmdBuscarClientes")
        Me.cmdBuscarClientes.Name = "cmdBuscarClientes"
        Me.cmdBuscarClientes.UseVisualStyleBackColor = false
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = false
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = false
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Name = "Label2"
        '
        'txtnombre
        '
        Me.txtnombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtnombre, "txtnombre")
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.ReadOnly = true
        Me.txtnombre.Tag = "NOCARGARIDIOMA"
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH1, "fr_SeparacionH1")
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        '
        'cmdAyudaHtml
        '
        Me.cmdAyudaHtml.BackColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(44,Byte),Integer), CType(CType(54,Byte),Integer))
        resources.ApplyResources(Me.cmdAyudaHtml, "cmdAyudaHtml")
        Me.cmdAyudaHtml.Name = "cmdAyudaHtml"
        Me.cmdAyudaHtml.UseVisualStyleBackColor = false
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = "lblTitulo"
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, "Bandera")
        Me.Bandera.Name = "Bandera"
        Me.Bandera.TabStop = false
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, "ImagenTitulo")
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.UseVisualStyleBackColor = false
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(149,Byte),Integer), CType(CType(179,Byte),Integer), CType(CType(215,Byte),Integer))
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
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lbIdiomas, "lbIdiomas")
        Me.lbIdiomas.FormattingEnabled = true
        Me.lbIdiomas.Items.AddRange(New Object() {resources.GetString("lbIdiomas.Items"), resources.GetString("lbIdiomas.Items1"), resources.GetString("lbIdiomas.Items2"), resources.GetString("lbIdiomas.Items3"), resources.GetString("lbIdiomas.Items4"), resources.GetString("lbIdiomas.Items5"), resources.GetString("lbIdiomas.Items6")})
        Me.lbIdiomas.Name = "lbIdiomas"
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.fr_Zoom4, "fr_Zoom4")
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.UseVisualStyleBackColor = false
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.fr_Zoom3, "fr_Zoom3")
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.UseVisualStyleBackColor = false
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.fr_Zoom2, "fr_Zoom2")
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.UseVisualStyleBackColor = false
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.fr_Zoom1, "fr_Zoom1")
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.UseVisualStyleBackColor = false
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.ChildFrame)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'lblTBEnviado
        '
        resources.ApplyResources(Me.lblTBEnviado, "lblTBEnviado")
        Me.lblTBEnviado.Name = "lblTBEnviado"
        '
        'frm_AltaBono
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frm_AltaBono"
        Me.ChildFrame.ResumeLayout(false)
        Me.ChildFrame.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.gridConsumos,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.gridBonos,System.ComponentModel.ISupportInitialize).EndInit
        Me.frServicios.ResumeLayout(false)
        Me.frTactil.ResumeLayout(false)
        Me.frLista.ResumeLayout(false)
        CType(Me.gridServicios,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel2.ResumeLayout(false)
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Bandera,System.ComponentModel.ISupportInitialize).EndInit
        Me.Frame4.ResumeLayout(false)
        Me.fr_cabecera.ResumeLayout(false)
        Me.fr_cabecera.PerformLayout
        Me.ResumeLayout(false)

End Sub
End Class
