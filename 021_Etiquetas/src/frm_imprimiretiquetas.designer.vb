Partial Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_imprimiretiquetas))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fr_horizontal = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.txt_empezar = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bt_salir_imprimir = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cb_modeloetiquetas = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grid_seleccion_2 = New System.Windows.Forms.DataGridView()
        Me.codigo_sel_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombre_sel_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.talla_sel_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.color_sel_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pvp_sel_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantidad_sel_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoPrograma_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grid_seleccion = New System.Windows.Forms.DataGridView()
        Me.codigo_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombre_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.talla_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.color_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pvp_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantidad_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoPrograma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bt_confirmarcantidad = New System.Windows.Forms.Button()
        Me.txt_cantidadetiquetas = New System.Windows.Forms.TextBox()
        Me.lb_cantidad = New System.Windows.Forms.Label()
        Me.lb_nombreproducto = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lb_titulogrid = New System.Windows.Forms.Label()
        Me.bt_ver_todos = New System.Windows.Forms.Button()
        Me.bt_buscarnombre = New System.Windows.Forms.Button()
        Me.bt_buscarcodigo = New System.Windows.Forms.Button()
        Me.txt_nombreproducto = New System.Windows.Forms.TextBox()
        Me.txt_codigoproducto = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grid_productos = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre_Producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Talla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Color = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PVP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoInterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grid_seleccion_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_seleccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grid_productos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fr_horizontal)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Controls.Add(Me.txt_empezar)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.bt_salir_imprimir)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.cb_modeloetiquetas)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.bt_confirmarcantidad)
        Me.Panel1.Controls.Add(Me.txt_cantidadetiquetas)
        Me.Panel1.Controls.Add(Me.lb_cantidad)
        Me.Panel1.Controls.Add(Me.lb_nombreproducto)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 768)
        Me.Panel1.TabIndex = 22
        '
        'fr_horizontal
        '
        Me.fr_horizontal.BackColor = System.Drawing.SystemColors.Highlight
        Me.fr_horizontal.Location = New System.Drawing.Point(0, 65)
        Me.fr_horizontal.Name = "fr_horizontal"
        Me.fr_horizontal.Size = New System.Drawing.Size(1024, 1)
        Me.fr_horizontal.TabIndex = 64
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(17, 26)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(993, 29)
        Me.lblTitulo.TabIndex = 34
        Me.lblTitulo.Text = "Impresión de Etiquetas"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt_empezar
        '
        Me.txt_empezar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_empezar.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_empezar.Location = New System.Drawing.Point(756, 592)
        Me.txt_empezar.Name = "txt_empezar"
        Me.txt_empezar.Size = New System.Drawing.Size(98, 33)
        Me.txt_empezar.TabIndex = 33
        Me.txt_empezar.Text = "1"
        Me.txt_empezar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(542, 600)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(215, 16)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Empezar por..."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bt_salir_imprimir
        '
        Me.bt_salir_imprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir_imprimir.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir_imprimir.Image = CType(resources.GetObject("bt_salir_imprimir.Image"), System.Drawing.Image)
        Me.bt_salir_imprimir.Location = New System.Drawing.Point(784, 658)
        Me.bt_salir_imprimir.Name = "bt_salir_imprimir"
        Me.bt_salir_imprimir.Size = New System.Drawing.Size(223, 63)
        Me.bt_salir_imprimir.TabIndex = 31
        Me.bt_salir_imprimir.Text = "SALIR"
        Me.bt_salir_imprimir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir_imprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir_imprimir.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(522, 658)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(263, 63)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "IMPRIMIR"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cb_modeloetiquetas
        '
        Me.cb_modeloetiquetas.FormattingEnabled = True
        Me.cb_modeloetiquetas.Location = New System.Drawing.Point(756, 565)
        Me.cb_modeloetiquetas.Name = "cb_modeloetiquetas"
        Me.cb_modeloetiquetas.Size = New System.Drawing.Size(230, 21)
        Me.cb_modeloetiquetas.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(542, 566)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(196, 16)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Modelo de etiquetas..."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grid_seleccion_2)
        Me.GroupBox2.Controls.Add(Me.grid_seleccion)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(511, 89)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(499, 467)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Seleccionados..."
        '
        'grid_seleccion_2
        '
        Me.grid_seleccion_2.AllowUserToAddRows = False
        Me.grid_seleccion_2.AllowUserToDeleteRows = False
        Me.grid_seleccion_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_seleccion_2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_sel_2, Me.nombre_sel_2, Me.talla_sel_2, Me.color_sel_2, Me.pvp_sel_2, Me.cantidad_sel_2, Me.CodigoPrograma_2})
        Me.grid_seleccion_2.Location = New System.Drawing.Point(21, 268)
        Me.grid_seleccion_2.Name = "grid_seleccion_2"
        Me.grid_seleccion_2.ReadOnly = True
        Me.grid_seleccion_2.RowHeadersVisible = False
        Me.grid_seleccion_2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_seleccion_2.Size = New System.Drawing.Size(492, 192)
        Me.grid_seleccion_2.TabIndex = 7
        Me.grid_seleccion_2.Visible = False
        '
        'codigo_sel_2
        '
        Me.codigo_sel_2.HeaderText = "Codigo"
        Me.codigo_sel_2.Name = "codigo_sel_2"
        Me.codigo_sel_2.ReadOnly = True
        Me.codigo_sel_2.Width = 10
        '
        'nombre_sel_2
        '
        Me.nombre_sel_2.HeaderText = "Descripcion"
        Me.nombre_sel_2.Name = "nombre_sel_2"
        Me.nombre_sel_2.ReadOnly = True
        Me.nombre_sel_2.Width = 200
        '
        'talla_sel_2
        '
        Me.talla_sel_2.HeaderText = "Talla"
        Me.talla_sel_2.Name = "talla_sel_2"
        Me.talla_sel_2.ReadOnly = True
        Me.talla_sel_2.Width = 60
        '
        'color_sel_2
        '
        Me.color_sel_2.HeaderText = "Color"
        Me.color_sel_2.Name = "color_sel_2"
        Me.color_sel_2.ReadOnly = True
        Me.color_sel_2.Width = 60
        '
        'pvp_sel_2
        '
        Me.pvp_sel_2.HeaderText = "PVP"
        Me.pvp_sel_2.Name = "pvp_sel_2"
        Me.pvp_sel_2.ReadOnly = True
        Me.pvp_sel_2.Width = 75
        '
        'cantidad_sel_2
        '
        Me.cantidad_sel_2.HeaderText = "Cantidad"
        Me.cantidad_sel_2.Name = "cantidad_sel_2"
        Me.cantidad_sel_2.ReadOnly = True
        '
        'CodigoPrograma_2
        '
        Me.CodigoPrograma_2.HeaderText = "Codigo Programa"
        Me.CodigoPrograma_2.Name = "CodigoPrograma_2"
        Me.CodigoPrograma_2.ReadOnly = True
        Me.CodigoPrograma_2.Visible = False
        '
        'grid_seleccion
        '
        Me.grid_seleccion.AllowUserToAddRows = False
        Me.grid_seleccion.AllowUserToDeleteRows = False
        Me.grid_seleccion.AllowUserToOrderColumns = True
        Me.grid_seleccion.AllowUserToResizeColumns = False
        Me.grid_seleccion.AllowUserToResizeRows = False
        Me.grid_seleccion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_seleccion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_sel, Me.nombre_sel, Me.talla_sel, Me.color_sel, Me.pvp_sel, Me.cantidad_sel, Me.CodigoPrograma})
        Me.grid_seleccion.Location = New System.Drawing.Point(4, 26)
        Me.grid_seleccion.Name = "grid_seleccion"
        Me.grid_seleccion.ReadOnly = True
        Me.grid_seleccion.RowHeadersVisible = False
        Me.grid_seleccion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_seleccion.Size = New System.Drawing.Size(492, 434)
        Me.grid_seleccion.TabIndex = 6
        '
        'codigo_sel
        '
        Me.codigo_sel.HeaderText = "Codigo"
        Me.codigo_sel.Name = "codigo_sel"
        Me.codigo_sel.ReadOnly = True
        Me.codigo_sel.Width = 10
        '
        'nombre_sel
        '
        Me.nombre_sel.HeaderText = "Descripcion"
        Me.nombre_sel.Name = "nombre_sel"
        Me.nombre_sel.ReadOnly = True
        Me.nombre_sel.Width = 200
        '
        'talla_sel
        '
        Me.talla_sel.HeaderText = "Talla"
        Me.talla_sel.Name = "talla_sel"
        Me.talla_sel.ReadOnly = True
        Me.talla_sel.Width = 60
        '
        'color_sel
        '
        Me.color_sel.HeaderText = "Color"
        Me.color_sel.Name = "color_sel"
        Me.color_sel.ReadOnly = True
        Me.color_sel.Width = 60
        '
        'pvp_sel
        '
        Me.pvp_sel.HeaderText = "PVP"
        Me.pvp_sel.Name = "pvp_sel"
        Me.pvp_sel.ReadOnly = True
        Me.pvp_sel.Width = 75
        '
        'cantidad_sel
        '
        Me.cantidad_sel.HeaderText = "Cantidad"
        Me.cantidad_sel.Name = "cantidad_sel"
        Me.cantidad_sel.ReadOnly = True
        '
        'CodigoPrograma
        '
        Me.CodigoPrograma.HeaderText = "Codigo Programa"
        Me.CodigoPrograma.Name = "CodigoPrograma"
        Me.CodigoPrograma.ReadOnly = True
        Me.CodigoPrograma.Visible = False
        '
        'bt_confirmarcantidad
        '
        Me.bt_confirmarcantidad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_confirmarcantidad.Image = CType(resources.GetObject("bt_confirmarcantidad.Image"), System.Drawing.Image)
        Me.bt_confirmarcantidad.Location = New System.Drawing.Point(335, 645)
        Me.bt_confirmarcantidad.Name = "bt_confirmarcantidad"
        Me.bt_confirmarcantidad.Size = New System.Drawing.Size(101, 76)
        Me.bt_confirmarcantidad.TabIndex = 26
        Me.bt_confirmarcantidad.UseVisualStyleBackColor = True
        '
        'txt_cantidadetiquetas
        '
        Me.txt_cantidadetiquetas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_cantidadetiquetas.Font = New System.Drawing.Font("Segoe UI", 44.0!)
        Me.txt_cantidadetiquetas.Location = New System.Drawing.Point(180, 645)
        Me.txt_cantidadetiquetas.Name = "txt_cantidadetiquetas"
        Me.txt_cantidadetiquetas.Size = New System.Drawing.Size(149, 79)
        Me.txt_cantidadetiquetas.TabIndex = 25
        Me.txt_cantidadetiquetas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lb_cantidad
        '
        Me.lb_cantidad.AutoSize = True
        Me.lb_cantidad.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_cantidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lb_cantidad.Location = New System.Drawing.Point(17, 682)
        Me.lb_cantidad.Name = "lb_cantidad"
        Me.lb_cantidad.Size = New System.Drawing.Size(160, 16)
        Me.lb_cantidad.TabIndex = 24
        Me.lb_cantidad.Text = "Cantidad de etiquetas..."
        Me.lb_cantidad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb_nombreproducto
        '
        Me.lb_nombreproducto.AutoSize = True
        Me.lb_nombreproducto.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_nombreproducto.Location = New System.Drawing.Point(177, 618)
        Me.lb_nombreproducto.Name = "lb_nombreproducto"
        Me.lb_nombreproducto.Size = New System.Drawing.Size(187, 23)
        Me.lb_nombreproducto.TabIndex = 23
        Me.lb_nombreproducto.Text = "Nombre Producto..."
        Me.lb_nombreproducto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lb_titulogrid)
        Me.GroupBox1.Controls.Add(Me.bt_ver_todos)
        Me.GroupBox1.Controls.Add(Me.bt_buscarnombre)
        Me.GroupBox1.Controls.Add(Me.bt_buscarcodigo)
        Me.GroupBox1.Controls.Add(Me.txt_nombreproducto)
        Me.GroupBox1.Controls.Add(Me.txt_codigoproducto)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.grid_productos)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(17, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(489, 490)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Búsqueda de productos..."
        '
        'lb_titulogrid
        '
        Me.lb_titulogrid.AutoSize = True
        Me.lb_titulogrid.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_titulogrid.Location = New System.Drawing.Point(7, 107)
        Me.lb_titulogrid.Name = "lb_titulogrid"
        Me.lb_titulogrid.Size = New System.Drawing.Size(345, 14)
        Me.lb_titulogrid.TabIndex = 18
        Me.lb_titulogrid.Text = "Seleccione el producto y clique en el botón INCLUIR para agregarlo a la lista."
        '
        'bt_ver_todos
        '
        Me.bt_ver_todos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_ver_todos.Location = New System.Drawing.Point(4, 77)
        Me.bt_ver_todos.Name = "bt_ver_todos"
        Me.bt_ver_todos.Size = New System.Drawing.Size(473, 25)
        Me.bt_ver_todos.TabIndex = 17
        Me.bt_ver_todos.Text = "VER TODOS..."
        Me.bt_ver_todos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_ver_todos.UseVisualStyleBackColor = True
        Me.bt_ver_todos.Visible = False
        '
        'bt_buscarnombre
        '
        Me.bt_buscarnombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_buscarnombre.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_buscarnombre.Image = CType(resources.GetObject("bt_buscarnombre.Image"), System.Drawing.Image)
        Me.bt_buscarnombre.Location = New System.Drawing.Point(295, 47)
        Me.bt_buscarnombre.Name = "bt_buscarnombre"
        Me.bt_buscarnombre.Size = New System.Drawing.Size(182, 23)
        Me.bt_buscarnombre.TabIndex = 7
        Me.bt_buscarnombre.Text = "BUSCAR "
        Me.bt_buscarnombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_buscarnombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_buscarnombre.UseVisualStyleBackColor = True
        '
        'bt_buscarcodigo
        '
        Me.bt_buscarcodigo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_buscarcodigo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_buscarcodigo.Image = CType(resources.GetObject("bt_buscarcodigo.Image"), System.Drawing.Image)
        Me.bt_buscarcodigo.Location = New System.Drawing.Point(295, 22)
        Me.bt_buscarcodigo.Name = "bt_buscarcodigo"
        Me.bt_buscarcodigo.Size = New System.Drawing.Size(182, 23)
        Me.bt_buscarcodigo.TabIndex = 6
        Me.bt_buscarcodigo.Text = "BUSCAR "
        Me.bt_buscarcodigo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_buscarcodigo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_buscarcodigo.UseVisualStyleBackColor = True
        '
        'txt_nombreproducto
        '
        Me.txt_nombreproducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_nombreproducto.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nombreproducto.Location = New System.Drawing.Point(144, 48)
        Me.txt_nombreproducto.Name = "txt_nombreproducto"
        Me.txt_nombreproducto.Size = New System.Drawing.Size(145, 23)
        Me.txt_nombreproducto.TabIndex = 5
        '
        'txt_codigoproducto
        '
        Me.txt_codigoproducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_codigoproducto.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigoproducto.Location = New System.Drawing.Point(144, 22)
        Me.txt_codigoproducto.Name = "txt_codigoproducto"
        Me.txt_codigoproducto.Size = New System.Drawing.Size(145, 23)
        Me.txt_codigoproducto.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Por nombre ..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Por código ..."
        '
        'grid_productos
        '
        Me.grid_productos.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.grid_productos.AllowUserToAddRows = False
        Me.grid_productos.AllowUserToDeleteRows = False
        Me.grid_productos.AllowUserToOrderColumns = True
        Me.grid_productos.AllowUserToResizeColumns = False
        Me.grid_productos.AllowUserToResizeRows = False
        Me.grid_productos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grid_productos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_productos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.Nombre_Producto, Me.Talla, Me.Color, Me.PVP, Me.CodigoInterno})
        Me.grid_productos.Location = New System.Drawing.Point(4, 126)
        Me.grid_productos.Name = "grid_productos"
        Me.grid_productos.ReadOnly = True
        Me.grid_productos.RowHeadersVisible = False
        Me.grid_productos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grid_productos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_productos.Size = New System.Drawing.Size(473, 355)
        Me.grid_productos.TabIndex = 1
        Me.grid_productos.Visible = False
        '
        'Codigo
        '
        Me.Codigo.HeaderText = "Codigo"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        Me.Codigo.Width = 50
        '
        'Nombre_Producto
        '
        Me.Nombre_Producto.HeaderText = "Descripcion"
        Me.Nombre_Producto.Name = "Nombre_Producto"
        Me.Nombre_Producto.ReadOnly = True
        Me.Nombre_Producto.Width = 200
        '
        'Talla
        '
        Me.Talla.HeaderText = "Talla"
        Me.Talla.Name = "Talla"
        Me.Talla.ReadOnly = True
        Me.Talla.Width = 60
        '
        'Color
        '
        Me.Color.HeaderText = "Color"
        Me.Color.Name = "Color"
        Me.Color.ReadOnly = True
        Me.Color.Width = 60
        '
        'PVP
        '
        Me.PVP.HeaderText = "PVP"
        Me.PVP.Name = "PVP"
        Me.PVP.ReadOnly = True
        Me.PVP.Width = 150
        '
        'CodigoInterno
        '
        Me.CodigoInterno.HeaderText = "CodigoInterno"
        Me.CodigoInterno.Name = "CodigoInterno"
        Me.CodigoInterno.ReadOnly = True
        Me.CodigoInterno.Visible = False
        '
        'frm_imprimiretiquetas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_imprimiretiquetas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Impresión de Etiquetas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grid_seleccion_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_seleccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grid_productos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
