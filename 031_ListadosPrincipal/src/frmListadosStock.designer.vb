Partial Class frmListadosStock
    Inherits System.Windows.Forms.Form

#Region "Código generado por el Diseñador de Windows Forms "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadosStock))
        Me.cmdBajoMinimo = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.lblInfoNoDatos = New System.Windows.Forms.Label()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmdProductosBajaRotacion = New System.Windows.Forms.Button()
        Me.cmdReImpresionPed = New System.Windows.Forms.Button()
        Me.cmdProductosNoVendidos = New System.Windows.Forms.Button()
        Me.cmdDevConsumo = New System.Windows.Forms.Button()
        Me.cmdBajasConsumo = New System.Windows.Forms.Button()
        Me.cmdTraspasos = New System.Windows.Forms.Button()
        Me.cmdDevProveedor = New System.Windows.Forms.Button()
        Me.cmdInventarios = New System.Windows.Forms.Button()
        Me.cmdRegularizaciones = New System.Windows.Forms.Button()
        Me.cmdDevoluciones = New System.Windows.Forms.Button()
        Me.cmdEntradaStock = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cmdVentas = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Frame4.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdBajoMinimo
        '
        Me.cmdBajoMinimo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdBajoMinimo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBajoMinimo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdBajoMinimo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBajoMinimo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBajoMinimo.Location = New System.Drawing.Point(231, 282)
        Me.cmdBajoMinimo.Name = "cmdBajoMinimo"
        Me.cmdBajoMinimo.Size = New System.Drawing.Size(200, 35)
        Me.cmdBajoMinimo.TabIndex = 13
        Me.cmdBajoMinimo.Text = "Productos bajo el mínimo"
        Me.cmdBajoMinimo.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductos.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdProductos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdProductos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProductos.Location = New System.Drawing.Point(4, 282)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(200, 35)
        Me.cmdProductos.TabIndex = 3
        Me.cmdProductos.Text = "Productos"
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom2.Location = New System.Drawing.Point(17, 0)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom2.TabIndex = 7
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        Me.fr_Zoom2.Visible = False
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.ItemHeight = 16
        Me.lbIdiomas.Items.AddRange(New Object() {"Castellano", "Catalá", "English", "Nederlands", "Deutsch", "Français", "Valencià"})
        Me.lbIdiomas.Location = New System.Drawing.Point(0, 24)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(91, 96)
        Me.lbIdiomas.TabIndex = 10
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom4.Location = New System.Drawing.Point(52, 0)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom4.TabIndex = 9
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        Me.fr_Zoom4.Visible = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom3.Location = New System.Drawing.Point(35, 0)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom3.TabIndex = 8
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        Me.fr_Zoom3.Visible = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom1.Location = New System.Drawing.Point(0, 0)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom1.TabIndex = 6
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        Me.fr_Zoom1.Visible = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(909, 3)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(69, 17)
        Me.Frame4.TabIndex = 19
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(7, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 13
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(20, 8)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(60, 50)
        Me.BotonAyuda1.TabIndex = 3
        Me.BotonAyuda1.WebAyuda = "https://help.example/redirecciones/redirweb.php?ID=MANUALPRO&Version=88&Cl" & _
    "ave=418"
        '
        'lblInfoNoDatos
        '
        Me.lblInfoNoDatos.Font = New System.Drawing.Font("MS Reference Sans Serif", 36.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoNoDatos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoNoDatos.Location = New System.Drawing.Point(78, 3)
        Me.lblInfoNoDatos.Name = "lblInfoNoDatos"
        Me.lblInfoNoDatos.Size = New System.Drawing.Size(812, 58)
        Me.lblInfoNoDatos.TabIndex = 2
        Me.lblInfoNoDatos.Text = "No hay Datos"
        Me.lblInfoNoDatos.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInfoNoDatos.Visible = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(79, 9)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(79, 81)
        Me.cmd_Ayuda.TabIndex = 1
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(914, 8)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(89, 50)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.lblInfoNoDatos)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(1, 668)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1014, 65)
        Me.fr_botones.TabIndex = 12
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(986, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 10
        Me.Bandera.TabStop = False
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 0)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 1
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(206, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "Listados de Stock"
        '
        'cmdProductosBajaRotacion
        '
        Me.cmdProductosBajaRotacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdProductosBajaRotacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductosBajaRotacion.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdProductosBajaRotacion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdProductosBajaRotacion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProductosBajaRotacion.Location = New System.Drawing.Point(231, 247)
        Me.cmdProductosBajaRotacion.Name = "cmdProductosBajaRotacion"
        Me.cmdProductosBajaRotacion.Size = New System.Drawing.Size(200, 35)
        Me.cmdProductosBajaRotacion.TabIndex = 22
        Me.cmdProductosBajaRotacion.Text = "Productos baja rotación"
        Me.cmdProductosBajaRotacion.UseVisualStyleBackColor = False
        '
        'cmdReImpresionPed
        '
        Me.cmdReImpresionPed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdReImpresionPed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReImpresionPed.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdReImpresionPed.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdReImpresionPed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdReImpresionPed.Location = New System.Drawing.Point(4, 247)
        Me.cmdReImpresionPed.Name = "cmdReImpresionPed"
        Me.cmdReImpresionPed.Size = New System.Drawing.Size(200, 35)
        Me.cmdReImpresionPed.TabIndex = 21
        Me.cmdReImpresionPed.Text = "Reimpresión pedidos"
        Me.cmdReImpresionPed.UseVisualStyleBackColor = False
        '
        'cmdProductosNoVendidos
        '
        Me.cmdProductosNoVendidos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdProductosNoVendidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductosNoVendidos.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdProductosNoVendidos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdProductosNoVendidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProductosNoVendidos.Location = New System.Drawing.Point(231, 212)
        Me.cmdProductosNoVendidos.Name = "cmdProductosNoVendidos"
        Me.cmdProductosNoVendidos.Size = New System.Drawing.Size(200, 35)
        Me.cmdProductosNoVendidos.TabIndex = 20
        Me.cmdProductosNoVendidos.Text = "Productos no vendidos"
        Me.cmdProductosNoVendidos.UseVisualStyleBackColor = False
        '
        'cmdDevConsumo
        '
        Me.cmdDevConsumo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdDevConsumo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevConsumo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDevConsumo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDevConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevConsumo.Location = New System.Drawing.Point(231, 177)
        Me.cmdDevConsumo.Name = "cmdDevConsumo"
        Me.cmdDevConsumo.Size = New System.Drawing.Size(200, 35)
        Me.cmdDevConsumo.TabIndex = 10
        Me.cmdDevConsumo.Text = "Devoluciones consumo"
        Me.cmdDevConsumo.UseVisualStyleBackColor = False
        '
        'cmdBajasConsumo
        '
        Me.cmdBajasConsumo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdBajasConsumo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBajasConsumo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdBajasConsumo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBajasConsumo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBajasConsumo.Location = New System.Drawing.Point(4, 212)
        Me.cmdBajasConsumo.Name = "cmdBajasConsumo"
        Me.cmdBajasConsumo.Size = New System.Drawing.Size(200, 35)
        Me.cmdBajasConsumo.TabIndex = 9
        Me.cmdBajasConsumo.Text = "Bajas consumo"
        Me.cmdBajasConsumo.UseVisualStyleBackColor = False
        '
        'cmdTraspasos
        '
        Me.cmdTraspasos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdTraspasos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTraspasos.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdTraspasos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdTraspasos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTraspasos.Location = New System.Drawing.Point(4, 177)
        Me.cmdTraspasos.Name = "cmdTraspasos"
        Me.cmdTraspasos.Size = New System.Drawing.Size(200, 35)
        Me.cmdTraspasos.TabIndex = 8
        Me.cmdTraspasos.Text = "Traspasos"
        Me.cmdTraspasos.UseVisualStyleBackColor = False
        '
        'cmdDevProveedor
        '
        Me.cmdDevProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdDevProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevProveedor.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDevProveedor.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDevProveedor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevProveedor.Location = New System.Drawing.Point(231, 142)
        Me.cmdDevProveedor.Name = "cmdDevProveedor"
        Me.cmdDevProveedor.Size = New System.Drawing.Size(200, 35)
        Me.cmdDevProveedor.TabIndex = 7
        Me.cmdDevProveedor.Text = "Devoluciones a proveedor"
        Me.cmdDevProveedor.UseVisualStyleBackColor = False
        '
        'cmdInventarios
        '
        Me.cmdInventarios.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdInventarios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInventarios.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdInventarios.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdInventarios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdInventarios.Location = New System.Drawing.Point(4, 142)
        Me.cmdInventarios.Name = "cmdInventarios"
        Me.cmdInventarios.Size = New System.Drawing.Size(200, 35)
        Me.cmdInventarios.TabIndex = 6
        Me.cmdInventarios.Text = "Inventarios"
        Me.cmdInventarios.UseVisualStyleBackColor = False
        '
        'cmdRegularizaciones
        '
        Me.cmdRegularizaciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdRegularizaciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegularizaciones.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdRegularizaciones.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRegularizaciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegularizaciones.Location = New System.Drawing.Point(231, 107)
        Me.cmdRegularizaciones.Name = "cmdRegularizaciones"
        Me.cmdRegularizaciones.Size = New System.Drawing.Size(200, 35)
        Me.cmdRegularizaciones.TabIndex = 5
        Me.cmdRegularizaciones.Text = "Regularizaciones"
        Me.cmdRegularizaciones.UseVisualStyleBackColor = False
        '
        'cmdDevoluciones
        '
        Me.cmdDevoluciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdDevoluciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevoluciones.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDevoluciones.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDevoluciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevoluciones.Location = New System.Drawing.Point(4, 107)
        Me.cmdDevoluciones.Name = "cmdDevoluciones"
        Me.cmdDevoluciones.Size = New System.Drawing.Size(200, 35)
        Me.cmdDevoluciones.TabIndex = 4
        Me.cmdDevoluciones.Text = "Devoluciones de cliente"
        Me.cmdDevoluciones.UseVisualStyleBackColor = False
        '
        'cmdEntradaStock
        '
        Me.cmdEntradaStock.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdEntradaStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntradaStock.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdEntradaStock.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdEntradaStock.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEntradaStock.Location = New System.Drawing.Point(4, 72)
        Me.cmdEntradaStock.Name = "cmdEntradaStock"
        Me.cmdEntradaStock.Size = New System.Drawing.Size(200, 35)
        Me.cmdEntradaStock.TabIndex = 2
        Me.cmdEntradaStock.Text = "Entrada de stock"
        Me.cmdEntradaStock.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.cmdProductosBajaRotacion)
        Me.Panel5.Controls.Add(Me.cmdReImpresionPed)
        Me.Panel5.Controls.Add(Me.cmdProductosNoVendidos)
        Me.Panel5.Controls.Add(Me.cmdDevConsumo)
        Me.Panel5.Controls.Add(Me.cmdBajoMinimo)
        Me.Panel5.Controls.Add(Me.cmdBajasConsumo)
        Me.Panel5.Controls.Add(Me.cmdTraspasos)
        Me.Panel5.Controls.Add(Me.cmdDevProveedor)
        Me.Panel5.Controls.Add(Me.cmdInventarios)
        Me.Panel5.Controls.Add(Me.cmdRegularizaciones)
        Me.Panel5.Controls.Add(Me.cmdDevoluciones)
        Me.Panel5.Controls.Add(Me.cmdVentas)
        Me.Panel5.Controls.Add(Me.cmdEntradaStock)
        Me.Panel5.Controls.Add(Me.cmdProductos)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Location = New System.Drawing.Point(12, 19)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(436, 326)
        Me.Panel5.TabIndex = 6
        '
        'cmdVentas
        '
        Me.cmdVentas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdVentas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentas.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdVentas.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdVentas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdVentas.Location = New System.Drawing.Point(231, 72)
        Me.cmdVentas.Name = "cmdVentas"
        Me.cmdVentas.Size = New System.Drawing.Size(200, 35)
        Me.cmdVentas.TabIndex = 3
        Me.cmdVentas.Text = "Ventas"
        Me.cmdVentas.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(4, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(427, 29)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Proceso de Listados"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.fr_cabecera.Location = New System.Drawing.Point(0, -3)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1016, 741)
        Me.fr_cabecera.TabIndex = 1
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.GroupBox1)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1017, 598)
        Me.frHijo.TabIndex = 5
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(785, 39)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(228, 13)
        Me.LblInfo_Zoom2.TabIndex = 15
        Me.LblInfo_Zoom2.Text = "Tama± Mediano-Alto 1,3X (Blanco sobre Azul)"
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom2.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo_bandera.Location = New System.Drawing.Point(748, 39)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(269, 13)
        Me.lblInfo_bandera.TabIndex = 18
        Me.lblInfo_bandera.Text = "Selecciona el idioma en el que quieras ver el programa"
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(770, 39)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(245, 13)
        Me.LblInfo_Zoom1.TabIndex = 14
        Me.LblInfo_Zoom1.Text = "Tama±o Normal 1X (Blanco sobre Negro)"
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(793, 39)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(224, 13)
        Me.LblInfo_Zoom4.TabIndex = 17
        Me.LblInfo_Zoom4.Text = "Tama±o Muy Grande 2X (Negro sobre Blanco)"
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom4.Visible = False
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(802, 39)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(211, 13)
        Me.LblInfo_Zoom3.TabIndex = 16
        Me.LblInfo_Zoom3.Text = "Tama±o Grande 1,5X (Blanco sobre Rosa)"
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom3.Visible = False
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Location = New System.Drawing.Point(277, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(462, 356)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'frmListadosStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frmListadosStock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Listados de Stock"
        Me.Frame4.ResumeLayout(False)
        Me.fr_botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.frHijo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
