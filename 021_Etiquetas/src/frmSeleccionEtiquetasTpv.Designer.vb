<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccionEtiquetasTpv
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionEtiquetasTpv))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txt_cantidadetiquetas = New System.Windows.Forms.TextBox()
        Me.lb_cantidad = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.bt_ver_todos = New System.Windows.Forms.Button()
        Me.bt_buscarnombre = New System.Windows.Forms.Button()
        Me.txt_nombreproducto = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lb_titulogrid = New System.Windows.Forms.Label()
        Me.bt_buscarcodigo = New System.Windows.Forms.Button()
        Me.txt_codigoproducto = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grid_productos = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre_Producto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PVP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.fr_Cantidad = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdPasar = New System.Windows.Forms.Button()
        Me.fr_horizontal = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.bt_salir_imprimir = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grid_seleccion = New System.Windows.Forms.DataGridView()
        Me.codigo_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoCliente_Sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nombre_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pvp_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantidad_sel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoPrograma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grid_productos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.fr_Cantidad.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grid_seleccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_cantidadetiquetas
        '
        Me.txt_cantidadetiquetas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_cantidadetiquetas.Font = New System.Drawing.Font("Microsoft Sans Serif", 44.0!)
        Me.txt_cantidadetiquetas.Location = New System.Drawing.Point(121, 108)
        Me.txt_cantidadetiquetas.Name = "txt_cantidadetiquetas"
        Me.txt_cantidadetiquetas.Size = New System.Drawing.Size(200, 79)
        Me.txt_cantidadetiquetas.TabIndex = 25
        Me.txt_cantidadetiquetas.Text = "1"
        Me.txt_cantidadetiquetas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lb_cantidad
        '
        Me.lb_cantidad.AutoSize = True
        Me.lb_cantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_cantidad.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lb_cantidad.Location = New System.Drawing.Point(28, 199)
        Me.lb_cantidad.Name = "lb_cantidad"
        Me.lb_cantidad.Size = New System.Drawing.Size(197, 16)
        Me.lb_cantidad.TabIndex = 24
        Me.lb_cantidad.Text = "Cantidad de etiquetas a imprimir"
        Me.lb_cantidad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bt_ver_todos)
        Me.GroupBox1.Controls.Add(Me.bt_buscarnombre)
        Me.GroupBox1.Controls.Add(Me.txt_nombreproducto)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lb_titulogrid)
        Me.GroupBox1.Controls.Add(Me.bt_buscarcodigo)
        Me.GroupBox1.Controls.Add(Me.txt_codigoproducto)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.grid_productos)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(17, 73)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(439, 430)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Buscar"
        '
        'bt_ver_todos
        '
        Me.bt_ver_todos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_ver_todos.Location = New System.Drawing.Point(4, 77)
        Me.bt_ver_todos.Name = "bt_ver_todos"
        Me.bt_ver_todos.Size = New System.Drawing.Size(429, 25)
        Me.bt_ver_todos.TabIndex = 22
        Me.bt_ver_todos.Text = "Ver todos"
        Me.bt_ver_todos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_ver_todos.UseVisualStyleBackColor = True
        Me.bt_ver_todos.Visible = False
        '
        'bt_buscarnombre
        '
        Me.bt_buscarnombre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_buscarnombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_buscarnombre.Image = CType(resources.GetObject("bt_buscarnombre.Image"), System.Drawing.Image)
        Me.bt_buscarnombre.Location = New System.Drawing.Point(293, 48)
        Me.bt_buscarnombre.Name = "bt_buscarnombre"
        Me.bt_buscarnombre.Size = New System.Drawing.Size(140, 23)
        Me.bt_buscarnombre.TabIndex = 21
        Me.bt_buscarnombre.Text = "Buscar nombre"
        Me.bt_buscarnombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_buscarnombre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_buscarnombre.UseVisualStyleBackColor = True
        '
        'txt_nombreproducto
        '
        Me.txt_nombreproducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_nombreproducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nombreproducto.Location = New System.Drawing.Point(142, 49)
        Me.txt_nombreproducto.Name = "txt_nombreproducto"
        Me.txt_nombreproducto.Size = New System.Drawing.Size(145, 23)
        Me.txt_nombreproducto.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Nombre producto"
        '
        'lb_titulogrid
        '
        Me.lb_titulogrid.AutoSize = True
        Me.lb_titulogrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_titulogrid.Location = New System.Drawing.Point(7, 105)
        Me.lb_titulogrid.Name = "lb_titulogrid"
        Me.lb_titulogrid.Size = New System.Drawing.Size(345, 14)
        Me.lb_titulogrid.TabIndex = 18
        Me.lb_titulogrid.Text = "Doble click o enter para seleccionar um producto y añadirlo a etiquetas"
        '
        'bt_buscarcodigo
        '
        Me.bt_buscarcodigo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_buscarcodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_buscarcodigo.Image = CType(resources.GetObject("bt_buscarcodigo.Image"), System.Drawing.Image)
        Me.bt_buscarcodigo.Location = New System.Drawing.Point(293, 19)
        Me.bt_buscarcodigo.Name = "bt_buscarcodigo"
        Me.bt_buscarcodigo.Size = New System.Drawing.Size(140, 23)
        Me.bt_buscarcodigo.TabIndex = 6
        Me.bt_buscarcodigo.Text = "Buscar código"
        Me.bt_buscarcodigo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_buscarcodigo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_buscarcodigo.UseVisualStyleBackColor = True
        '
        'txt_codigoproducto
        '
        Me.txt_codigoproducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_codigoproducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigoproducto.Location = New System.Drawing.Point(142, 19)
        Me.txt_codigoproducto.Name = "txt_codigoproducto"
        Me.txt_codigoproducto.Size = New System.Drawing.Size(146, 23)
        Me.txt_codigoproducto.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(1, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Código producto"
        '
        'grid_productos
        '
        Me.grid_productos.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.grid_productos.AllowUserToAddRows = False
        Me.grid_productos.AllowUserToDeleteRows = False
        Me.grid_productos.AllowUserToOrderColumns = True
        Me.grid_productos.AllowUserToResizeColumns = False
        Me.grid_productos.AllowUserToResizeRows = False
        Me.grid_productos.BackgroundColor = System.Drawing.Color.White
        Me.grid_productos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grid_productos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_productos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.CodigoCliente, Me.Nombre_Producto, Me.PVP})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_productos.DefaultCellStyle = DataGridViewCellStyle1
        Me.grid_productos.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_productos.Location = New System.Drawing.Point(4, 126)
        Me.grid_productos.Name = "grid_productos"
        Me.grid_productos.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_productos.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grid_productos.RowHeadersVisible = False
        Me.grid_productos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_productos.Size = New System.Drawing.Size(429, 297)
        Me.grid_productos.TabIndex = 1
        '
        'Codigo
        '
        Me.Codigo.DataPropertyName = "Codigo"
        Me.Codigo.HeaderText = "Codigo"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        Me.Codigo.Visible = False
        Me.Codigo.Width = 50
        '
        'CodigoCliente
        '
        Me.CodigoCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CodigoCliente.DataPropertyName = "CodigoCliente"
        Me.CodigoCliente.FillWeight = 25.0!
        Me.CodigoCliente.HeaderText = "Codigo"
        Me.CodigoCliente.Name = "CodigoCliente"
        Me.CodigoCliente.ReadOnly = True
        '
        'Nombre_Producto
        '
        Me.Nombre_Producto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nombre_Producto.DataPropertyName = "Nombre_Producto"
        Me.Nombre_Producto.FillWeight = 50.0!
        Me.Nombre_Producto.HeaderText = "Nombre Producto"
        Me.Nombre_Producto.Name = "Nombre_Producto"
        Me.Nombre_Producto.ReadOnly = True
        '
        'PVP
        '
        Me.PVP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PVP.DataPropertyName = "PVP"
        Me.PVP.FillWeight = 25.0!
        Me.PVP.HeaderText = "PVP"
        Me.PVP.Name = "PVP"
        Me.PVP.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.fr_Cantidad)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.cmdPasar)
        Me.Panel1.Controls.Add(Me.fr_horizontal)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Controls.Add(Me.bt_salir_imprimir)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 768)
        Me.Panel1.TabIndex = 23
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(351, 535)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(333, 58)
        Me.Button5.TabIndex = 68
        Me.Button5.Text = "Cambiar tarifa"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = False
        '
        'fr_Cantidad
        '
        Me.fr_Cantidad.Controls.Add(Me.Label1)
        Me.fr_Cantidad.Controls.Add(Me.lb_cantidad)
        Me.fr_Cantidad.Controls.Add(Me.txt_cantidadetiquetas)
        Me.fr_Cantidad.Location = New System.Drawing.Point(291, 175)
        Me.fr_Cantidad.Name = "fr_Cantidad"
        Me.fr_Cantidad.Size = New System.Drawing.Size(443, 300)
        Me.fr_Cantidad.TabIndex = 66
        Me.fr_Cantidad.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(433, 81)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Cantidad"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(17, 599)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(975, 125)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Impresión"
        Me.GroupBox3.Visible = False
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(689, 67)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(263, 52)
        Me.Button4.TabIndex = 33
        Me.Button4.Text = "Imprimir etiquetas Tpv nuevo"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(359, 67)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(263, 52)
        Me.Button3.TabIndex = 32
        Me.Button3.Text = "Imprimir etiquetas cantidad clásico (nuevo)"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(45, 67)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(263, 52)
        Me.Button2.TabIndex = 31
        Me.Button2.Text = "Imprimir etiquetas Tpv antiguo"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(359, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(263, 52)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "Imprimir etiquetas Tpv clásico (mover)"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdPasar
        '
        Me.cmdPasar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPasar.Image = CType(resources.GetObject("cmdPasar.Image"), System.Drawing.Image)
        Me.cmdPasar.Location = New System.Drawing.Point(462, 175)
        Me.cmdPasar.Name = "cmdPasar"
        Me.cmdPasar.Size = New System.Drawing.Size(101, 321)
        Me.cmdPasar.TabIndex = 65
        Me.cmdPasar.UseVisualStyleBackColor = True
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
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(17, 26)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(993, 29)
        Me.lblTitulo.TabIndex = 34
        Me.lblTitulo.Text = "Etiquetas"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bt_salir_imprimir
        '
        Me.bt_salir_imprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir_imprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir_imprimir.Image = CType(resources.GetObject("bt_salir_imprimir.Image"), System.Drawing.Image)
        Me.bt_salir_imprimir.Location = New System.Drawing.Point(17, 658)
        Me.bt_salir_imprimir.Name = "bt_salir_imprimir"
        Me.bt_salir_imprimir.Size = New System.Drawing.Size(975, 63)
        Me.bt_salir_imprimir.TabIndex = 31
        Me.bt_salir_imprimir.Text = "Salir"
        Me.bt_salir_imprimir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir_imprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir_imprimir.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grid_seleccion)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(597, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(399, 430)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Selección"
        '
        'grid_seleccion
        '
        Me.grid_seleccion.AllowUserToAddRows = False
        Me.grid_seleccion.AllowUserToDeleteRows = False
        Me.grid_seleccion.AllowUserToOrderColumns = True
        Me.grid_seleccion.AllowUserToResizeColumns = False
        Me.grid_seleccion.AllowUserToResizeRows = False
        Me.grid_seleccion.BackgroundColor = System.Drawing.Color.White
        Me.grid_seleccion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_seleccion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo_sel, Me.CodigoCliente_Sel, Me.nombre_sel, Me.pvp_sel, Me.cantidad_sel, Me.CodigoPrograma})
        Me.grid_seleccion.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_seleccion.Location = New System.Drawing.Point(4, 26)
        Me.grid_seleccion.Name = "grid_seleccion"
        Me.grid_seleccion.ReadOnly = True
        Me.grid_seleccion.RowHeadersVisible = False
        Me.grid_seleccion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_seleccion.Size = New System.Drawing.Size(391, 397)
        Me.grid_seleccion.TabIndex = 6
        '
        'codigo_sel
        '
        Me.codigo_sel.HeaderText = "Codigo"
        Me.codigo_sel.Name = "codigo_sel"
        Me.codigo_sel.ReadOnly = True
        Me.codigo_sel.Visible = False
        Me.codigo_sel.Width = 10
        '
        'CodigoCliente_Sel
        '
        Me.CodigoCliente_Sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CodigoCliente_Sel.FillWeight = 25.0!
        Me.CodigoCliente_Sel.HeaderText = "Codigo"
        Me.CodigoCliente_Sel.Name = "CodigoCliente_Sel"
        Me.CodigoCliente_Sel.ReadOnly = True
        '
        'nombre_sel
        '
        Me.nombre_sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nombre_sel.FillWeight = 50.0!
        Me.nombre_sel.HeaderText = "Nombre Producto"
        Me.nombre_sel.Name = "nombre_sel"
        Me.nombre_sel.ReadOnly = True
        '
        'pvp_sel
        '
        Me.pvp_sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.pvp_sel.FillWeight = 25.0!
        Me.pvp_sel.HeaderText = "PVP"
        Me.pvp_sel.Name = "pvp_sel"
        Me.pvp_sel.ReadOnly = True
        '
        'cantidad_sel
        '
        Me.cantidad_sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cantidad_sel.FillWeight = 25.0!
        Me.cantidad_sel.HeaderText = "Cantidad"
        Me.cantidad_sel.Name = "cantidad_sel"
        Me.cantidad_sel.ReadOnly = True
        '
        'CodigoPrograma
        '
        Me.CodigoPrograma.HeaderText = "codigoprograma"
        Me.CodigoPrograma.Name = "CodigoPrograma"
        Me.CodigoPrograma.ReadOnly = True
        Me.CodigoPrograma.Visible = False
        '
        'frmSeleccionEtiquetasTpv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmSeleccionEtiquetasTpv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Seleccion de productos a imprimir etiquetas "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grid_productos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.fr_Cantidad.ResumeLayout(False)
        Me.fr_Cantidad.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grid_seleccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt_cantidadetiquetas As System.Windows.Forms.TextBox
    Friend WithEvents lb_cantidad As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lb_titulogrid As System.Windows.Forms.Label
    Friend WithEvents bt_buscarcodigo As System.Windows.Forms.Button
    Friend WithEvents txt_codigoproducto As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grid_productos As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fr_horizontal As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents bt_salir_imprimir As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grid_seleccion As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents fr_Cantidad As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdPasar As System.Windows.Forms.Button
    Friend WithEvents bt_buscarnombre As System.Windows.Forms.Button
    Friend WithEvents txt_nombreproducto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bt_ver_todos As System.Windows.Forms.Button
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre_Producto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PVP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoCliente_Sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombre_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pvp_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cantidad_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoPrograma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button5 As System.Windows.Forms.Button
End Class
