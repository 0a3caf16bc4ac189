Partial Class frmPrincipalTPV
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipalTPV))
        Me.SeparacionH2 = New System.Windows.Forms.Panel()
        Me.AssemblyNameLabel = New System.Windows.Forms.Label()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdAsistenteIA = New System.Windows.Forms.Button()
        Me.SeparacionH1 = New System.Windows.Forms.Panel()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_menu = New System.Windows.Forms.Panel()
        Me.frConsInterno = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.frEntradas = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdEntradaSinPedido = New System.Windows.Forms.Button()
        Me.cmdPedidoPrevio = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdListados = New System.Windows.Forms.Button()
        Me.cmdDevolucion = New System.Windows.Forms.Button()
        Me.cmdMovimientos = New System.Windows.Forms.Button()
        Me.cmdInventario = New System.Windows.Forms.Button()
        Me.cmdRegularizacion = New System.Windows.Forms.Button()
        Me.cmdEntrada = New System.Windows.Forms.Button()
        Me.cmdPedidos = New System.Windows.Forms.Button()
        Me.cmdCInterno = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.fr_SeparacionPaneles = New System.Windows.Forms.Panel()
        Me.PanelMelsaRex = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblNomComercialGS = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PanelTPV = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SeparacionH2.SuspendLayout()
        Me.SeparacionH1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_menu.SuspendLayout()
        Me.frConsInterno.SuspendLayout()
        Me.frEntradas.SuspendLayout()
        Me.fr_SeparacionPaneles.SuspendLayout()
        Me.PanelMelsaRex.SuspendLayout()
        Me.PanelTPV.SuspendLayout()
        Me.SuspendLayout()
        '
        'SeparacionH2
        '
        Me.SeparacionH2.BackColor = System.Drawing.Color.Black
        Me.SeparacionH2.Controls.Add(Me.AssemblyNameLabel)
        Me.SeparacionH2.Controls.Add(Me.BotonAyuda1)
        Me.SeparacionH2.Controls.Add(Me.cmd_Salir)
        Me.SeparacionH2.Controls.Add(Me.cmdAsistenteIA)
        Me.SeparacionH2.Location = New System.Drawing.Point(5, 833)
        Me.SeparacionH2.Name = "SeparacionH2"
        Me.SeparacionH2.Size = New System.Drawing.Size(1436, 10)
        Me.SeparacionH2.TabIndex = 0
        '
        'AssemblyNameLabel
        '
        Me.AssemblyNameLabel.AutoSize = True
        Me.AssemblyNameLabel.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.AssemblyNameLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.AssemblyNameLabel.Location = New System.Drawing.Point(10, 7)
        Me.AssemblyNameLabel.Name = "lblDll"
        Me.AssemblyNameLabel.Size = New System.Drawing.Size(65, 19)
        Me.AssemblyNameLabel.TabIndex = 7
        Me.AssemblyNameLabel.Text = "lblDll"
        Me.AssemblyNameLabel.Visible = False
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(123, 1)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(63, 43)
        Me.BotonAyuda1.TabIndex = 5
        Me.BotonAyuda1.WebAyuda = "https://ayuda.example/"
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.Yellow
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(189, 1)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(201, 43)
        Me.cmd_Salir.TabIndex = 3
        Me.cmd_Salir.Text = "&Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdAsistenteIA
        '
        Me.cmdAsistenteIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAsistenteIA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAsistenteIA.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAsistenteIA.Image = CType(resources.GetObject("cmdAsistenteIA.Image"), System.Drawing.Image)
        Me.cmdAsistenteIA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAsistenteIA.Location = New System.Drawing.Point(1, 1)
        Me.cmdAsistenteIA.Name = "cmdAsistenteIA"
        Me.cmdAsistenteIA.Size = New System.Drawing.Size(120, 43)
        Me.cmdAsistenteIA.TabIndex = 2
        Me.cmdAsistenteIA.Text = "IA"
        Me.cmdAsistenteIA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAsistenteIA.UseVisualStyleBackColor = True
        '
        'SeparacionH1
        '
        Me.SeparacionH1.BackColor = System.Drawing.Color.Black
        Me.SeparacionH1.Controls.Add(Me.LocucionVoz1)
        Me.SeparacionH1.Controls.Add(Me.ImagenTitulo)
        Me.SeparacionH1.Controls.Add(Me.lblTitulo)
        Me.SeparacionH1.Controls.Add(Me.Bandera)
        Me.SeparacionH1.Location = New System.Drawing.Point(5, 1)
        Me.SeparacionH1.Name = "SeparacionH1"
        Me.SeparacionH1.Size = New System.Drawing.Size(1436, 10)
        Me.SeparacionH1.TabIndex = 1
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = "PuntoVenta"
        Me.LocucionVoz1.AudiosNomPrograma = "Stock"
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = "FORMULARIO"
        Me.LocucionVoz1.CambiarTextoBoton = ""
        Me.LocucionVoz1.IdAudio = ""
        Me.LocucionVoz1.Location = New System.Drawing.Point(224, 1)
        Me.LocucionVoz1.Name = "LocucionVoz1"
        Me.LocucionVoz1.Size = New System.Drawing.Size(119, 43)
        Me.LocucionVoz1.TabIndex = 3
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(1, 1)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(56, 43)
        Me.ImagenTitulo.TabIndex = 2
        Me.ImagenTitulo.UseVisualStyleBackColor = True
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(63, 3)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(159, 40)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "PuntoVenta"
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(1328, 2)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(101, 42)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 0
        Me.Bandera.TabStop = False
        '
        'fr_menu
        '
        Me.fr_menu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.fr_menu.Controls.Add(Me.frConsInterno)
        Me.fr_menu.Controls.Add(Me.frEntradas)
        Me.fr_menu.Controls.Add(Me.cmdListados)
        Me.fr_menu.Controls.Add(Me.cmdDevolucion)
        Me.fr_menu.Controls.Add(Me.cmdMovimientos)
        Me.fr_menu.Controls.Add(Me.cmdInventario)
        Me.fr_menu.Controls.Add(Me.cmdRegularizacion)
        Me.fr_menu.Controls.Add(Me.cmdEntrada)
        Me.fr_menu.Controls.Add(Me.cmdPedidos)
        Me.fr_menu.Controls.Add(Me.cmdCInterno)
        Me.fr_menu.Controls.Add(Me.Button1)
        Me.fr_menu.Controls.Add(Me.fr_SeparacionPaneles)
        Me.fr_menu.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fr_menu.Location = New System.Drawing.Point(5, 95)
        Me.fr_menu.Name = "fr_menu"
        Me.fr_menu.Size = New System.Drawing.Size(1436, 704)
        Me.fr_menu.TabIndex = 3
        '
        'frConsInterno
        '
        Me.frConsInterno.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.frConsInterno.Controls.Add(Me.Label9)
        Me.frConsInterno.Controls.Add(Me.Button5)
        Me.frConsInterno.Controls.Add(Me.Button6)
        Me.frConsInterno.Controls.Add(Me.Button7)
        Me.frConsInterno.Controls.Add(Me.Button8)
        Me.frConsInterno.Controls.Add(Me.Label7)
        Me.frConsInterno.Location = New System.Drawing.Point(10, 10)
        Me.frConsInterno.Name = "frConsInterno"
        Me.frConsInterno.Size = New System.Drawing.Size(153, 180)
        Me.frConsInterno.TabIndex = 14
        Me.frConsInterno.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(138, 19)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "C.Interno"
        Me.Label9.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(2, 58)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(148, 33)
        Me.Button5.TabIndex = 8
        Me.Button5.Text = "C. Con Imágenes"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button6.Location = New System.Drawing.Point(2, 95)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(148, 33)
        Me.Button6.TabIndex = 7
        Me.Button6.Text = "C. Gen."
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button7.Location = New System.Drawing.Point(2, 132)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(148, 33)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "C. Interno"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button8.Location = New System.Drawing.Point(2, 21)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(148, 33)
        Me.Button8.TabIndex = 5
        Me.Button8.Text = "Menos Vendidos"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(1, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 17)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Consultas"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frEntradas
        '
        Me.frEntradas.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.frEntradas.Controls.Add(Me.Label8)
        Me.frEntradas.Controls.Add(Me.cmdEntradaSinPedido)
        Me.frEntradas.Controls.Add(Me.cmdPedidoPrevio)
        Me.frEntradas.Controls.Add(Me.Label4)
        Me.frEntradas.Location = New System.Drawing.Point(170, 10)
        Me.frEntradas.Name = "frEntradas"
        Me.frEntradas.Size = New System.Drawing.Size(189, 138)
        Me.frEntradas.TabIndex = 13
        Me.frEntradas.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(141, 19)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "Entradas"
        Me.Label8.Visible = False
        '
        'cmdEntradaSinPedido
        '
        Me.cmdEntradaSinPedido.BackColor = System.Drawing.Color.White
        Me.cmdEntradaSinPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntradaSinPedido.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.cmdEntradaSinPedido.Image = CType(resources.GetObject("cmdEntradaSinPedido.Image"), System.Drawing.Image)
        Me.cmdEntradaSinPedido.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntradaSinPedido.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEntradaSinPedido.Location = New System.Drawing.Point(3, 47)
        Me.cmdEntradaSinPedido.Name = "cmdEntradaSinPedido"
        Me.cmdEntradaSinPedido.Size = New System.Drawing.Size(183, 39)
        Me.cmdEntradaSinPedido.TabIndex = 7
        Me.cmdEntradaSinPedido.Text = "Sin Pedido"
        Me.cmdEntradaSinPedido.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEntradaSinPedido.UseVisualStyleBackColor = False
        '
        'cmdPedidoPrevio
        '
        Me.cmdPedidoPrevio.BackColor = System.Drawing.Color.White
        Me.cmdPedidoPrevio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPedidoPrevio.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.cmdPedidoPrevio.Image = CType(resources.GetObject("cmdPedidoPrevio.Image"), System.Drawing.Image)
        Me.cmdPedidoPrevio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPedidoPrevio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPedidoPrevio.Location = New System.Drawing.Point(3, 96)
        Me.cmdPedidoPrevio.Name = "cmdPedidoPrevio"
        Me.cmdPedidoPrevio.Size = New System.Drawing.Size(183, 39)
        Me.cmdPedidoPrevio.TabIndex = 6
        Me.cmdPedidoPrevio.Text = "Pedido Previo"
        Me.cmdPedidoPrevio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPedidoPrevio.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular)
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(2, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Entrada en Almacen"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdListados
        '
        Me.cmdListados.BackColor = System.Drawing.Color.White
        Me.cmdListados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdListados.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.cmdListados.Image = CType(resources.GetObject("cmdListados.Image"), System.Drawing.Image)
        Me.cmdListados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdListados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdListados.Location = New System.Drawing.Point(772, 11)
        Me.cmdListados.Name = "cmdListados"
        Me.cmdListados.Size = New System.Drawing.Size(149, 39)
        Me.cmdListados.TabIndex = 5
        Me.cmdListados.Text = "Listados"
        Me.cmdListados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdListados.UseVisualStyleBackColor = False
        '
        'cmdDevolucion
        '
        Me.cmdDevolucion.BackColor = System.Drawing.Color.White
        Me.cmdDevolucion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDevolucion.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevolucion.Image = CType(resources.GetObject("cmdDevolucion.Image"), System.Drawing.Image)
        Me.cmdDevolucion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevolucion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevolucion.Location = New System.Drawing.Point(616, 11)
        Me.cmdDevolucion.Name = "cmdDevolucion"
        Me.cmdDevolucion.Size = New System.Drawing.Size(149, 39)
        Me.cmdDevolucion.TabIndex = 4
        Me.cmdDevolucion.Text = "Devolución"
        Me.cmdDevolucion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevolucion.UseVisualStyleBackColor = False
        '
        'cmdMovimientos
        '
        Me.cmdMovimientos.BackColor = System.Drawing.Color.White
        Me.cmdMovimientos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMovimientos.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMovimientos.Image = CType(resources.GetObject("cmdMovimientos.Image"), System.Drawing.Image)
        Me.cmdMovimientos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMovimientos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMovimientos.Location = New System.Drawing.Point(464, 11)
        Me.cmdMovimientos.Name = "cmdMovimientos"
        Me.cmdMovimientos.Size = New System.Drawing.Size(149, 39)
        Me.cmdMovimientos.TabIndex = 3
        Me.cmdMovimientos.Text = "Movimientos"
        Me.cmdMovimientos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMovimientos.UseVisualStyleBackColor = False
        '
        'cmdInventario
        '
        Me.cmdInventario.BackColor = System.Drawing.Color.White
        Me.cmdInventario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInventario.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInventario.Image = CType(resources.GetObject("cmdInventario.Image"), System.Drawing.Image)
        Me.cmdInventario.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInventario.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdInventario.Location = New System.Drawing.Point(309, 11)
        Me.cmdInventario.Name = "cmdInventario"
        Me.cmdInventario.Size = New System.Drawing.Size(149, 39)
        Me.cmdInventario.TabIndex = 2
        Me.cmdInventario.Text = "Inventarios"
        Me.cmdInventario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdInventario.UseVisualStyleBackColor = False
        '
        'cmdRegularizacion
        '
        Me.cmdRegularizacion.BackColor = System.Drawing.Color.White
        Me.cmdRegularizacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegularizacion.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegularizacion.Image = CType(resources.GetObject("cmdRegularizacion.Image"), System.Drawing.Image)
        Me.cmdRegularizacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegularizacion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegularizacion.Location = New System.Drawing.Point(157, 11)
        Me.cmdRegularizacion.Name = "cmdRegularizacion"
        Me.cmdRegularizacion.Size = New System.Drawing.Size(149, 39)
        Me.cmdRegularizacion.TabIndex = 1
        Me.cmdRegularizacion.Text = "Regularización"
        Me.cmdRegularizacion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRegularizacion.UseVisualStyleBackColor = False
        '
        'cmdEntrada
        '
        Me.cmdEntrada.BackColor = System.Drawing.Color.White
        Me.cmdEntrada.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntrada.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntrada.Image = CType(resources.GetObject("cmdEntrada.Image"), System.Drawing.Image)
        Me.cmdEntrada.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntrada.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEntrada.Location = New System.Drawing.Point(6, 11)
        Me.cmdEntrada.Name = "cmdEntrada"
        Me.cmdEntrada.Size = New System.Drawing.Size(149, 39)
        Me.cmdEntrada.TabIndex = 0
        Me.cmdEntrada.Text = "Entradas"
        Me.cmdEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEntrada.UseVisualStyleBackColor = False
        '
        'cmdPedidos
        '
        Me.cmdPedidos.BackColor = System.Drawing.Color.White
        Me.cmdPedidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPedidos.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPedidos.Image = CType(resources.GetObject("cmdPedidos.Image"), System.Drawing.Image)
        Me.cmdPedidos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPedidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPedidos.Location = New System.Drawing.Point(928, 11)
        Me.cmdPedidos.Name = "cmdPedidos"
        Me.cmdPedidos.Size = New System.Drawing.Size(149, 39)
        Me.cmdPedidos.TabIndex = 6
        Me.cmdPedidos.Text = "Pedidos"
        Me.cmdPedidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPedidos.UseVisualStyleBackColor = False
        '
        'cmdCInterno
        '
        Me.cmdCInterno.BackColor = System.Drawing.Color.White
        Me.cmdCInterno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCInterno.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCInterno.Image = CType(resources.GetObject("cmdCInterno.Image"), System.Drawing.Image)
        Me.cmdCInterno.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCInterno.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCInterno.Location = New System.Drawing.Point(1088, 11)
        Me.cmdCInterno.Name = "cmdCInterno"
        Me.cmdCInterno.Size = New System.Drawing.Size(149, 39)
        Me.cmdCInterno.TabIndex = 15
        Me.cmdCInterno.Text = "C.Interno"
        Me.cmdCInterno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCInterno.UseVisualStyleBackColor = False
        Me.cmdCInterno.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(1240, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(149, 39)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Ofertas"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'fr_SeparacionPaneles
        '
        Me.fr_SeparacionPaneles.Controls.Add(Me.PanelMelsaRex)
        Me.fr_SeparacionPaneles.Controls.Add(Me.PanelTPV)
        Me.fr_SeparacionPaneles.Location = New System.Drawing.Point(638, 636)
        Me.fr_SeparacionPaneles.Name = "fr_SeparacionPaneles"
        Me.fr_SeparacionPaneles.Size = New System.Drawing.Size(160, 60)
        Me.fr_SeparacionPaneles.TabIndex = 20
        '
        'PanelMelsaRex
        '
        Me.PanelMelsaRex.BackColor = System.Drawing.Color.Transparent
        Me.PanelMelsaRex.Controls.Add(Me.Label15)
        Me.PanelMelsaRex.Controls.Add(Me.lblNomComercialGS)
        Me.PanelMelsaRex.Controls.Add(Me.Label17)
        Me.PanelMelsaRex.Controls.Add(Me.Label18)
        Me.PanelMelsaRex.Controls.Add(Me.Label19)
        Me.PanelMelsaRex.Location = New System.Drawing.Point(1, 60)
        Me.PanelMelsaRex.Name = "PanelMelsaRex"
        Me.PanelMelsaRex.Size = New System.Drawing.Size(160, 60)
        Me.PanelMelsaRex.TabIndex = 1
        Me.PanelMelsaRex.Visible = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Label15.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(6, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 14)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "MelsaRex S.L"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNomComercialGS
        '
        Me.lblNomComercialGS.BackColor = System.Drawing.Color.Transparent
        Me.lblNomComercialGS.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular)
        Me.lblNomComercialGS.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomComercialGS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomComercialGS.Location = New System.Drawing.Point(6, 20)
        Me.lblNomComercialGS.Name = "lblNomComercialGS"
        Me.lblNomComercialGS.Size = New System.Drawing.Size(153, 14)
        Me.lblNomComercialGS.TabIndex = 5
        Me.lblNomComercialGS.Text = "PelneRex"
        Me.lblNomComercialGS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(6, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(153, 14)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Tlf: +34 900 000 000"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Label18.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(6, 51)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(153, 14)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "TPV/Pantalla T."
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(6, 67)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 14)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Almacén"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelTPV
        '
        Me.PanelTPV.Controls.Add(Me.Label3)
        Me.PanelTPV.Controls.Add(Me.Label1)
        Me.PanelTPV.Controls.Add(Me.Label6)
        Me.PanelTPV.Controls.Add(Me.Label5)
        Me.PanelTPV.Controls.Add(Me.Label2)
        Me.PanelTPV.Location = New System.Drawing.Point(5, 3)
        Me.PanelTPV.Name = "PanelTPV"
        Me.PanelTPV.Size = New System.Drawing.Size(152, 53)
        Me.PanelTPV.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 14)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "MelsaRex S.L"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 14)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Py"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(4, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(145, 14)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "MlFacturación"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.2!)
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(4, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(145, 14)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Erp"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(4, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Almacén"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPrincipalTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1445, 868)
        Me.Controls.Add(Me.fr_menu)
        Me.Controls.Add(Me.SeparacionH2)
        Me.Controls.Add(Me.SeparacionH1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1454, 876)
        Me.Name = "frmPrincipalTPV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PuntoVenta"
        Me.SeparacionH2.ResumeLayout(False)
        Me.SeparacionH2.PerformLayout()
        Me.SeparacionH1.ResumeLayout(False)
        Me.SeparacionH1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_menu.ResumeLayout(False)
        Me.frConsInterno.ResumeLayout(False)
        Me.frConsInterno.PerformLayout()
        Me.frEntradas.ResumeLayout(False)
        Me.frEntradas.PerformLayout()
        Me.fr_SeparacionPaneles.ResumeLayout(False)
        Me.PanelMelsaRex.ResumeLayout(False)
        Me.PanelTPV.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
