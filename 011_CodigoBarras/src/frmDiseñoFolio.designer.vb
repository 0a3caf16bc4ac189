Partial Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiseñoFolio))
        Me.txt_a = New System.Windows.Forms.TextBox()
        Me.check_talla_cen = New System.Windows.Forms.CheckBox()
        Me.Group_datos = New System.Windows.Forms.GroupBox()
        Me.bt_on_color = New CodigoBarras.btnOnOff()
        Me.bt_on_talla = New CodigoBarras.btnOnOff()
        Me.bt_on_pvp = New CodigoBarras.btnOnOff()
        Me.bt_on_codigobarras = New CodigoBarras.btnOnOff()
        Me.bt_on_nombre = New CodigoBarras.btnOnOff()
        Me.check_color_cen = New System.Windows.Forms.CheckBox()
        Me.check_codigo_cen = New System.Windows.Forms.CheckBox()
        Me.check_pvp_cen = New System.Windows.Forms.CheckBox()
        Me.check_nombre_cen = New System.Windows.Forms.CheckBox()
        Me.check_talla_neg = New System.Windows.Forms.CheckBox()
        Me.check_color_neg = New System.Windows.Forms.CheckBox()
        Me.check_codigo_neg = New System.Windows.Forms.CheckBox()
        Me.check_pvp_neg = New System.Windows.Forms.CheckBox()
        Me.check_nombre_neg = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLinea_pvp = New System.Windows.Forms.TextBox()
        Me.txtCodBarras = New System.Windows.Forms.TextBox()
        Me.txt_f = New System.Windows.Forms.TextBox()
        Me.txt_e = New System.Windows.Forms.TextBox()
        Me.txtLinea_color = New System.Windows.Forms.TextBox()
        Me.txtLinea_talla = New System.Windows.Forms.TextBox()
        Me.txtLinea_nombre = New System.Windows.Forms.TextBox()
        Me.txt_d = New System.Windows.Forms.TextBox()
        Me.txt_c = New System.Windows.Forms.TextBox()
        Me.txt_b = New System.Windows.Forms.TextBox()
        Me.Group_diseno = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.fr_horizontal = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdGuardarDiseño = New System.Windows.Forms.Button()
        Me.bt_imprimir = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_anchoetiqueta = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_etixcol = New System.Windows.Forms.TextBox()
        Me.txt_altoetiqueta = New System.Windows.Forms.TextBox()
        Me.lb_impresora = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lb_codigoetiqueta = New System.Windows.Forms.Label()
        Me.cmd_modificar = New System.Windows.Forms.Button()
        Me.txt_nombreetiqueta = New System.Windows.Forms.TextBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Group_impresora = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.lb_nombreetiqueta = New System.Windows.Forms.Label()
        Me.Group_tamano = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_anchopapel = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt_altopapel = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_etiqxfila = New System.Windows.Forms.TextBox()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Panel_datos = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmd33 = New System.Windows.Forms.Button()
        Me.cmd44 = New System.Windows.Forms.Button()
        Me.cmd27 = New System.Windows.Forms.Button()
        Me.panel_impresoras = New Global.PanelTactil.PanelTactil()
        Me.GroupNumEtiquetas = New System.Windows.Forms.GroupBox()
        Me.cmd40 = New System.Windows.Forms.Button()
        Me.cmd60 = New System.Windows.Forms.Button()
        Me.cmd80 = New System.Windows.Forms.Button()
        Me.Group_margenes = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Group_datos.SuspendLayout()
        Me.Group_diseno.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Group_impresora.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Group_tamano.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.Panel_datos.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupNumEtiquetas.SuspendLayout()
        Me.Group_margenes.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_a
        '
        Me.txt_a.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_a.Location = New System.Drawing.Point(411, 114)
        Me.txt_a.Name = "txt_a"
        Me.txt_a.Size = New System.Drawing.Size(37, 21)
        Me.txt_a.TabIndex = 27
        Me.txt_a.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'check_talla_cen
        '
        Me.check_talla_cen.AutoSize = True
        Me.check_talla_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_talla_cen.Location = New System.Drawing.Point(378, 122)
        Me.check_talla_cen.Name = "check_talla_cen"
        Me.check_talla_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_talla_cen.TabIndex = 50
        Me.check_talla_cen.Text = "CheckBox1"
        Me.check_talla_cen.UseVisualStyleBackColor = True
        Me.check_talla_cen.Visible = False
        '
        'Group_datos
        '
        Me.Group_datos.Controls.Add(Me.bt_on_color)
        Me.Group_datos.Controls.Add(Me.bt_on_talla)
        Me.Group_datos.Controls.Add(Me.bt_on_pvp)
        Me.Group_datos.Controls.Add(Me.bt_on_codigobarras)
        Me.Group_datos.Controls.Add(Me.bt_on_nombre)
        Me.Group_datos.Controls.Add(Me.check_talla_cen)
        Me.Group_datos.Controls.Add(Me.check_color_cen)
        Me.Group_datos.Controls.Add(Me.check_codigo_cen)
        Me.Group_datos.Controls.Add(Me.check_pvp_cen)
        Me.Group_datos.Controls.Add(Me.check_nombre_cen)
        Me.Group_datos.Controls.Add(Me.check_talla_neg)
        Me.Group_datos.Controls.Add(Me.check_color_neg)
        Me.Group_datos.Controls.Add(Me.check_codigo_neg)
        Me.Group_datos.Controls.Add(Me.check_pvp_neg)
        Me.Group_datos.Controls.Add(Me.check_nombre_neg)
        Me.Group_datos.Controls.Add(Me.Label13)
        Me.Group_datos.Controls.Add(Me.Label12)
        Me.Group_datos.Controls.Add(Me.Label11)
        Me.Group_datos.Controls.Add(Me.Label5)
        Me.Group_datos.Controls.Add(Me.Label6)
        Me.Group_datos.Controls.Add(Me.Label3)
        Me.Group_datos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_datos.Location = New System.Drawing.Point(16, 40)
        Me.Group_datos.Name = "Group_datos"
        Me.Group_datos.Size = New System.Drawing.Size(473, 187)
        Me.Group_datos.TabIndex = 60
        Me.Group_datos.TabStop = False
        Me.Group_datos.Text = "Datos a imprimir"
        '
        'bt_on_color
        '
        Me.bt_on_color.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_color.Linea = -1
        Me.bt_on_color.Location = New System.Drawing.Point(174, 151)
        Me.bt_on_color.Name = "bt_on_color"
        Me.bt_on_color.Size = New System.Drawing.Size(95, 21)
        Me.bt_on_color.TabIndex = 93
        Me.bt_on_color.Valor = False
        '
        'bt_on_talla
        '
        Me.bt_on_talla.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_talla.Linea = -1
        Me.bt_on_talla.Location = New System.Drawing.Point(174, 121)
        Me.bt_on_talla.Name = "bt_on_talla"
        Me.bt_on_talla.Size = New System.Drawing.Size(95, 21)
        Me.bt_on_talla.TabIndex = 92
        Me.bt_on_talla.Valor = False
        Me.bt_on_talla.Visible = False
        '
        'bt_on_pvp
        '
        Me.bt_on_pvp.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_pvp.Linea = -1
        Me.bt_on_pvp.Location = New System.Drawing.Point(175, 90)
        Me.bt_on_pvp.Name = "bt_on_pvp"
        Me.bt_on_pvp.Size = New System.Drawing.Size(94, 21)
        Me.bt_on_pvp.TabIndex = 91
        Me.bt_on_pvp.Valor = False
        '
        'bt_on_codigobarras
        '
        Me.bt_on_codigobarras.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_codigobarras.Linea = -1
        Me.bt_on_codigobarras.Location = New System.Drawing.Point(175, 60)
        Me.bt_on_codigobarras.Name = "bt_on_codigobarras"
        Me.bt_on_codigobarras.Size = New System.Drawing.Size(95, 21)
        Me.bt_on_codigobarras.TabIndex = 90
        Me.bt_on_codigobarras.Valor = False
        '
        'bt_on_nombre
        '
        Me.bt_on_nombre.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_nombre.Linea = -1
        Me.bt_on_nombre.Location = New System.Drawing.Point(175, 29)
        Me.bt_on_nombre.Name = "bt_on_nombre"
        Me.bt_on_nombre.Size = New System.Drawing.Size(95, 21)
        Me.bt_on_nombre.TabIndex = 89
        Me.bt_on_nombre.Valor = False
        '
        'check_color_cen
        '
        Me.check_color_cen.AutoSize = True
        Me.check_color_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_color_cen.Location = New System.Drawing.Point(378, 154)
        Me.check_color_cen.Name = "check_color_cen"
        Me.check_color_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_color_cen.TabIndex = 49
        Me.check_color_cen.Text = "CheckBox1"
        Me.check_color_cen.UseVisualStyleBackColor = True
        Me.check_color_cen.Visible = False
        '
        'check_codigo_cen
        '
        Me.check_codigo_cen.AutoSize = True
        Me.check_codigo_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_codigo_cen.Location = New System.Drawing.Point(378, 58)
        Me.check_codigo_cen.Name = "check_codigo_cen"
        Me.check_codigo_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_codigo_cen.TabIndex = 48
        Me.check_codigo_cen.Text = "CheckBox1"
        Me.check_codigo_cen.UseVisualStyleBackColor = True
        Me.check_codigo_cen.Visible = False
        '
        'check_pvp_cen
        '
        Me.check_pvp_cen.AutoSize = True
        Me.check_pvp_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_pvp_cen.Location = New System.Drawing.Point(378, 90)
        Me.check_pvp_cen.Name = "check_pvp_cen"
        Me.check_pvp_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_pvp_cen.TabIndex = 47
        Me.check_pvp_cen.Text = "CheckBox1"
        Me.check_pvp_cen.UseVisualStyleBackColor = True
        Me.check_pvp_cen.Visible = False
        '
        'check_nombre_cen
        '
        Me.check_nombre_cen.AutoSize = True
        Me.check_nombre_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_nombre_cen.Location = New System.Drawing.Point(378, 26)
        Me.check_nombre_cen.Name = "check_nombre_cen"
        Me.check_nombre_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_nombre_cen.TabIndex = 46
        Me.check_nombre_cen.Text = "CheckBox1"
        Me.check_nombre_cen.UseVisualStyleBackColor = True
        Me.check_nombre_cen.Visible = False
        '
        'check_talla_neg
        '
        Me.check_talla_neg.AutoSize = True
        Me.check_talla_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_talla_neg.Location = New System.Drawing.Point(284, 122)
        Me.check_talla_neg.Name = "check_talla_neg"
        Me.check_talla_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_talla_neg.TabIndex = 44
        Me.check_talla_neg.Text = "Tachado"
        Me.check_talla_neg.UseVisualStyleBackColor = True
        '
        'check_color_neg
        '
        Me.check_color_neg.AutoSize = True
        Me.check_color_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_color_neg.Location = New System.Drawing.Point(284, 154)
        Me.check_color_neg.Name = "check_color_neg"
        Me.check_color_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_color_neg.TabIndex = 43
        Me.check_color_neg.Text = "Tachado"
        Me.check_color_neg.UseVisualStyleBackColor = True
        '
        'check_codigo_neg
        '
        Me.check_codigo_neg.AutoSize = True
        Me.check_codigo_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_codigo_neg.Location = New System.Drawing.Point(284, 58)
        Me.check_codigo_neg.Name = "check_codigo_neg"
        Me.check_codigo_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_codigo_neg.TabIndex = 42
        Me.check_codigo_neg.Text = "Tachado"
        Me.check_codigo_neg.UseVisualStyleBackColor = True
        Me.check_codigo_neg.Visible = False
        '
        'check_pvp_neg
        '
        Me.check_pvp_neg.AutoSize = True
        Me.check_pvp_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_pvp_neg.Location = New System.Drawing.Point(284, 90)
        Me.check_pvp_neg.Name = "check_pvp_neg"
        Me.check_pvp_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_pvp_neg.TabIndex = 41
        Me.check_pvp_neg.Text = "Tachado"
        Me.check_pvp_neg.UseVisualStyleBackColor = True
        '
        'check_nombre_neg
        '
        Me.check_nombre_neg.AutoSize = True
        Me.check_nombre_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_nombre_neg.Location = New System.Drawing.Point(284, 26)
        Me.check_nombre_neg.Name = "check_nombre_neg"
        Me.check_nombre_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_nombre_neg.TabIndex = 40
        Me.check_nombre_neg.Text = "Tachado"
        Me.check_nombre_neg.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(16, 93)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 14)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "P.V.P"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(16, 61)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(121, 14)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Código Barras"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(16, 157)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 14)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Color"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(16, 125)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 14)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Talla"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(16, 29)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 14)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Nombre del Artículo"
        '
        'txtLinea_pvp
        '
        Me.txtLinea_pvp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLinea_pvp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtLinea_pvp.Location = New System.Drawing.Point(33, 122)
        Me.txtLinea_pvp.Name = "txtLinea_pvp"
        Me.txtLinea_pvp.Size = New System.Drawing.Size(417, 20)
        Me.txtLinea_pvp.TabIndex = 51
        Me.txtLinea_pvp.Text = "pvp"
        Me.txtLinea_pvp.Visible = False
        '
        'txtCodBarras
        '
        Me.txtCodBarras.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCodBarras.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodBarras.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!)
        Me.txtCodBarras.Location = New System.Drawing.Point(111, 72)
        Me.txtCodBarras.MaxLength = 12
        Me.txtCodBarras.Name = "txtCodBarras"
        Me.txtCodBarras.ReadOnly = True
        Me.txtCodBarras.Size = New System.Drawing.Size(271, 48)
        Me.txtCodBarras.TabIndex = 50
        Me.txtCodBarras.Tag = ""
        Me.txtCodBarras.Text = "cod barras"
        Me.txtCodBarras.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCodBarras.Visible = False
        '
        'txt_f
        '
        Me.txt_f.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_f.Location = New System.Drawing.Point(411, 258)
        Me.txt_f.Name = "txt_f"
        Me.txt_f.Size = New System.Drawing.Size(37, 21)
        Me.txt_f.TabIndex = 32
        Me.txt_f.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_e
        '
        Me.txt_e.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_e.Location = New System.Drawing.Point(411, 229)
        Me.txt_e.Name = "txt_e"
        Me.txt_e.Size = New System.Drawing.Size(37, 21)
        Me.txt_e.TabIndex = 31
        Me.txt_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLinea_color
        '
        Me.txtLinea_color.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLinea_color.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLinea_color.Location = New System.Drawing.Point(224, 143)
        Me.txtLinea_color.Name = "txtLinea_color"
        Me.txtLinea_color.Size = New System.Drawing.Size(226, 14)
        Me.txtLinea_color.TabIndex = 37
        Me.txtLinea_color.Text = "color"
        Me.txtLinea_color.Visible = False
        '
        'txtLinea_talla
        '
        Me.txtLinea_talla.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLinea_talla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLinea_talla.Location = New System.Drawing.Point(33, 143)
        Me.txtLinea_talla.Name = "txtLinea_talla"
        Me.txtLinea_talla.Size = New System.Drawing.Size(190, 14)
        Me.txtLinea_talla.TabIndex = 36
        Me.txtLinea_talla.Text = "talla"
        Me.txtLinea_talla.Visible = False
        '
        'txtLinea_nombre
        '
        Me.txtLinea_nombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLinea_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLinea_nombre.Location = New System.Drawing.Point(33, 56)
        Me.txtLinea_nombre.Name = "txtLinea_nombre"
        Me.txtLinea_nombre.Size = New System.Drawing.Size(417, 14)
        Me.txtLinea_nombre.TabIndex = 35
        Me.txtLinea_nombre.Text = "Nombre"
        Me.txtLinea_nombre.Visible = False
        '
        'txt_d
        '
        Me.txt_d.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_d.Location = New System.Drawing.Point(411, 200)
        Me.txt_d.Name = "txt_d"
        Me.txt_d.Size = New System.Drawing.Size(37, 21)
        Me.txt_d.TabIndex = 30
        Me.txt_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_c
        '
        Me.txt_c.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_c.Location = New System.Drawing.Point(411, 171)
        Me.txt_c.Name = "txt_c"
        Me.txt_c.Size = New System.Drawing.Size(37, 21)
        Me.txt_c.TabIndex = 29
        Me.txt_c.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_b
        '
        Me.txt_b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_b.Location = New System.Drawing.Point(411, 142)
        Me.txt_b.Name = "txt_b"
        Me.txt_b.Size = New System.Drawing.Size(37, 21)
        Me.txt_b.TabIndex = 28
        Me.txt_b.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Group_diseno
        '
        Me.Group_diseno.Controls.Add(Me.txtLinea_pvp)
        Me.Group_diseno.Controls.Add(Me.txtCodBarras)
        Me.Group_diseno.Controls.Add(Me.txtLinea_color)
        Me.Group_diseno.Controls.Add(Me.txtLinea_talla)
        Me.Group_diseno.Controls.Add(Me.txtLinea_nombre)
        Me.Group_diseno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_diseno.Location = New System.Drawing.Point(491, 40)
        Me.Group_diseno.Name = "Group_diseno"
        Me.Group_diseno.Size = New System.Drawing.Size(512, 187)
        Me.Group_diseno.TabIndex = 51
        Me.Group_diseno.TabStop = False
        Me.Group_diseno.Text = "Diseñar"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(375, 261)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(30, 16)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "F: "
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fr_horizontal
        '
        Me.fr_horizontal.BackColor = System.Drawing.SystemColors.Highlight
        Me.fr_horizontal.Location = New System.Drawing.Point(-8, 77)
        Me.fr_horizontal.Name = "fr_horizontal"
        Me.fr_horizontal.Size = New System.Drawing.Size(1024, 1)
        Me.fr_horizontal.TabIndex = 64
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(839, 595)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(175, 56)
        Me.cmd_Salir.TabIndex = 38
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdGuardarDiseño
        '
        Me.cmdGuardarDiseño.BackColor = System.Drawing.Color.White
        Me.cmdGuardarDiseño.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardarDiseño.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardarDiseño.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdGuardarDiseño.Image = CType(resources.GetObject("cmdGuardarDiseño.Image"), System.Drawing.Image)
        Me.cmdGuardarDiseño.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGuardarDiseño.Location = New System.Drawing.Point(664, 595)
        Me.cmdGuardarDiseño.Name = "cmdGuardarDiseño"
        Me.cmdGuardarDiseño.Size = New System.Drawing.Size(175, 56)
        Me.cmdGuardarDiseño.TabIndex = 39
        Me.cmdGuardarDiseño.Text = "Guardar diseño"
        Me.cmdGuardarDiseño.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardarDiseño.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardarDiseño.UseVisualStyleBackColor = False
        Me.cmdGuardarDiseño.Visible = False
        '
        'bt_imprimir
        '
        Me.bt_imprimir.BackColor = System.Drawing.Color.White
        Me.bt_imprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.bt_imprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_imprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.bt_imprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt_imprimir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bt_imprimir.Location = New System.Drawing.Point(489, 558)
        Me.bt_imprimir.Name = "bt_imprimir"
        Me.bt_imprimir.Size = New System.Drawing.Size(465, 30)
        Me.bt_imprimir.TabIndex = 53
        Me.bt_imprimir.Text = "IMPRIMIR"
        Me.bt_imprimir.UseVisualStyleBackColor = False
        Me.bt_imprimir.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(958, 556)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(46, 30)
        Me.Button1.TabIndex = 54
        Me.Button1.Text = "Gd"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(375, 232)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 16)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "E: "
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txt_anchoetiqueta)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txt_etixcol)
        Me.GroupBox2.Controls.Add(Me.txt_altoetiqueta)
        Me.GroupBox2.Location = New System.Drawing.Point(169, 79)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(261, 96)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tamaño etiqueta (mm.)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(36, 15)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 14)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Ancho de la etiqueta"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(36, 45)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(164, 14)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Alto de cada etiqueta: "
        '
        'txt_anchoetiqueta
        '
        Me.txt_anchoetiqueta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_anchoetiqueta.Location = New System.Drawing.Point(212, 69)
        Me.txt_anchoetiqueta.Name = "txt_anchoetiqueta"
        Me.txt_anchoetiqueta.Size = New System.Drawing.Size(30, 21)
        Me.txt_anchoetiqueta.TabIndex = 13
        Me.txt_anchoetiqueta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(36, 75)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(170, 14)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Número de Columnas: "
        '
        'txt_etixcol
        '
        Me.txt_etixcol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_etixcol.Location = New System.Drawing.Point(212, 13)
        Me.txt_etixcol.Name = "txt_etixcol"
        Me.txt_etixcol.Size = New System.Drawing.Size(30, 21)
        Me.txt_etixcol.TabIndex = 9
        Me.txt_etixcol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_altoetiqueta
        '
        Me.txt_altoetiqueta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_altoetiqueta.Location = New System.Drawing.Point(212, 43)
        Me.txt_altoetiqueta.Name = "txt_altoetiqueta"
        Me.txt_altoetiqueta.Size = New System.Drawing.Size(30, 21)
        Me.txt_altoetiqueta.TabIndex = 12
        Me.txt_altoetiqueta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lb_impresora
        '
        Me.lb_impresora.AutoSize = True
        Me.lb_impresora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_impresora.Location = New System.Drawing.Point(8, 16)
        Me.lb_impresora.Name = "lb_impresora"
        Me.lb_impresora.Size = New System.Drawing.Size(128, 13)
        Me.lb_impresora.TabIndex = 2
        Me.lb_impresora.Text = "carga artículos por filtro"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(204, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Formatos de etiquetas disponibles:"
        '
        'lb_codigoetiqueta
        '
        Me.lb_codigoetiqueta.AutoSize = True
        Me.lb_codigoetiqueta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lb_codigoetiqueta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_codigoetiqueta.Location = New System.Drawing.Point(125, 39)
        Me.lb_codigoetiqueta.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_codigoetiqueta.Name = "lb_codigoetiqueta"
        Me.lb_codigoetiqueta.Size = New System.Drawing.Size(130, 18)
        Me.lb_codigoetiqueta.TabIndex = 65
        Me.lb_codigoetiqueta.Text = "Cod etiqueta:"
        Me.lb_codigoetiqueta.Visible = False
        '
        'cmd_modificar
        '
        Me.cmd_modificar.BackColor = System.Drawing.Color.White
        Me.cmd_modificar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_modificar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_modificar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmd_modificar.Image = CType(resources.GetObject("cmd_modificar.Image"), System.Drawing.Image)
        Me.cmd_modificar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_modificar.Location = New System.Drawing.Point(490, 595)
        Me.cmd_modificar.Name = "cmd_modificar"
        Me.cmd_modificar.Size = New System.Drawing.Size(175, 56)
        Me.cmd_modificar.TabIndex = 64
        Me.cmd_modificar.Text = "Modificar diseño"
        Me.cmd_modificar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_modificar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_modificar.UseVisualStyleBackColor = False
        Me.cmd_modificar.Visible = False
        '
        'txt_nombreetiqueta
        '
        Me.txt_nombreetiqueta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_nombreetiqueta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txt_nombreetiqueta.Location = New System.Drawing.Point(247, 14)
        Me.txt_nombreetiqueta.Name = "txt_nombreetiqueta"
        Me.txt_nombreetiqueta.Size = New System.Drawing.Size(123, 15)
        Me.txt_nombreetiqueta.TabIndex = 1
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(84, 22)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(637, 29)
        Me.lblTitulo.TabIndex = 8
        Me.lblTitulo.Text = "Lblconfigurar"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Group_impresora
        '
        Me.Group_impresora.Controls.Add(Me.Label4)
        Me.Group_impresora.Controls.Add(Me.lb_impresora)
        Me.Group_impresora.Controls.Add(Me.Label1)
        Me.Group_impresora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_impresora.Location = New System.Drawing.Point(16, 229)
        Me.Group_impresora.Name = "Group_impresora"
        Me.Group_impresora.Size = New System.Drawing.Size(473, 185)
        Me.Group_impresora.TabIndex = 63
        Me.Group_impresora.TabStop = False
        Me.Group_impresora.Text = "Tipo de papel y etiquetas"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(67, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Controls.Add(Me.LocucionVoz1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 76)
        Me.Panel1.TabIndex = 34
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = "DISEÑÓ DE ETIQUETAS:Alrovo, S.L.: Empresa dedicada al diseño, desarrollo y pro" & _
    "ducción de aplicaciones informáticas para puntos de venta, tactiles y manuales."
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.CambiarTextoBoton = Nothing
        Me.LocucionVoz1.IdAudio = "DISEÑÓ DE ETIQUETAS"
        Me.LocucionVoz1.Location = New System.Drawing.Point(954, 7)
        Me.LocucionVoz1.Name = "LocucionVoz1"
        Me.LocucionVoz1.Size = New System.Drawing.Size(60, 60)
        Me.LocucionVoz1.TabIndex = 10
        '
        'lb_nombreetiqueta
        '
        Me.lb_nombreetiqueta.AutoSize = True
        Me.lb_nombreetiqueta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lb_nombreetiqueta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_nombreetiqueta.Location = New System.Drawing.Point(18, 14)
        Me.lb_nombreetiqueta.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_nombreetiqueta.Name = "lb_nombreetiqueta"
        Me.lb_nombreetiqueta.Size = New System.Drawing.Size(223, 14)
        Me.lb_nombreetiqueta.TabIndex = 51
        Me.lb_nombreetiqueta.Text = "Nombre de la etiqueta: "
        Me.lb_nombreetiqueta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Group_tamano
        '
        Me.Group_tamano.Controls.Add(Me.GroupBox2)
        Me.Group_tamano.Controls.Add(Me.GroupBox1)
        Me.Group_tamano.Controls.Add(Me.Label7)
        Me.Group_tamano.Controls.Add(Me.txt_etiqxfila)
        Me.Group_tamano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_tamano.Location = New System.Drawing.Point(-399, 417)
        Me.Group_tamano.Name = "Group_tamano"
        Me.Group_tamano.Size = New System.Drawing.Size(467, 176)
        Me.Group_tamano.TabIndex = 62
        Me.Group_tamano.TabStop = False
        Me.Group_tamano.Text = "Tamaño del papel"
        Me.Group_tamano.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_anchopapel)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txt_altopapel)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Location = New System.Drawing.Point(169, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(261, 65)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Papel (mm.)"
        '
        'txt_anchopapel
        '
        Me.txt_anchopapel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_anchopapel.Location = New System.Drawing.Point(212, 39)
        Me.txt_anchopapel.Name = "txt_anchopapel"
        Me.txt_anchopapel.Size = New System.Drawing.Size(30, 21)
        Me.txt_anchopapel.TabIndex = 59
        Me.txt_anchopapel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(36, 46)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(148, 14)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "Número de filas/página"
        '
        'txt_altopapel
        '
        Me.txt_altopapel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_altopapel.Location = New System.Drawing.Point(212, 14)
        Me.txt_altopapel.Name = "txt_altopapel"
        Me.txt_altopapel.Size = New System.Drawing.Size(30, 21)
        Me.txt_altopapel.TabIndex = 58
        Me.txt_altopapel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(36, 21)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(134, 14)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "Alto de la página"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(42, 177)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(188, 14)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Número de etiquetas en X:"
        Me.Label7.Visible = False
        '
        'txt_etiqxfila
        '
        Me.txt_etiqxfila.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_etiqxfila.Location = New System.Drawing.Point(237, 173)
        Me.txt_etiqxfila.Name = "txt_etiqxfila"
        Me.txt_etiqxfila.Size = New System.Drawing.Size(30, 21)
        Me.txt_etiqxfila.TabIndex = 8
        Me.txt_etiqxfila.Visible = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.Panel1)
        Me.fr_cabecera.Controls.Add(Me.Panel_datos)
        Me.fr_cabecera.Location = New System.Drawing.Point(-8, 1)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1024, 768)
        Me.fr_cabecera.TabIndex = 63
        '
        'Panel_datos
        '
        Me.Panel_datos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel_datos.Controls.Add(Me.Label2)
        Me.Panel_datos.Controls.Add(Me.GroupBox3)
        Me.Panel_datos.Controls.Add(Me.panel_impresoras)
        Me.Panel_datos.Controls.Add(Me.GroupNumEtiquetas)
        Me.Panel_datos.Controls.Add(Me.lb_codigoetiqueta)
        Me.Panel_datos.Controls.Add(Me.cmd_modificar)
        Me.Panel_datos.Controls.Add(Me.txt_nombreetiqueta)
        Me.Panel_datos.Controls.Add(Me.Group_impresora)
        Me.Panel_datos.Controls.Add(Me.lb_nombreetiqueta)
        Me.Panel_datos.Controls.Add(Me.Group_tamano)
        Me.Panel_datos.Controls.Add(Me.Group_margenes)
        Me.Panel_datos.Controls.Add(Me.Group_diseno)
        Me.Panel_datos.Controls.Add(Me.Group_datos)
        Me.Panel_datos.Controls.Add(Me.cmd_Salir)
        Me.Panel_datos.Controls.Add(Me.cmdGuardarDiseño)
        Me.Panel_datos.Controls.Add(Me.bt_imprimir)
        Me.Panel_datos.Controls.Add(Me.Button1)
        Me.Panel_datos.Location = New System.Drawing.Point(0, 76)
        Me.Panel_datos.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_datos.Name = "Panel_datos"
        Me.Panel_datos.Size = New System.Drawing.Size(1024, 692)
        Me.Panel_datos.TabIndex = 27
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.cmd33)
        Me.GroupBox3.Controls.Add(Me.cmd44)
        Me.GroupBox3.Controls.Add(Me.cmd27)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox3.Location = New System.Drawing.Point(495, 421)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(512, 171)
        Me.GroupBox3.TabIndex = 68
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Impresora para etiquetas"
        Me.GroupBox3.Visible = False
        '
        'cmd33
        '
        Me.cmd33.BackColor = System.Drawing.Color.White
        Me.cmd33.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmd33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd33.Location = New System.Drawing.Point(20, 127)
        Me.cmd33.Name = "cmd33"
        Me.cmd33.Size = New System.Drawing.Size(465, 30)
        Me.cmd33.TabIndex = 56
        Me.cmd33.Text = "3x3"
        Me.cmd33.UseVisualStyleBackColor = False
        '
        'cmd44
        '
        Me.cmd44.BackColor = System.Drawing.Color.White
        Me.cmd44.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmd44.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd44.Location = New System.Drawing.Point(20, 85)
        Me.cmd44.Name = "cmd44"
        Me.cmd44.Size = New System.Drawing.Size(465, 30)
        Me.cmd44.TabIndex = 55
        Me.cmd44.Text = "4x4"
        Me.cmd44.UseVisualStyleBackColor = False
        '
        'cmd27
        '
        Me.cmd27.BackColor = System.Drawing.Color.White
        Me.cmd27.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmd27.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd27.Location = New System.Drawing.Point(20, 43)
        Me.cmd27.Name = "cmd27"
        Me.cmd27.Size = New System.Drawing.Size(465, 30)
        Me.cmd27.TabIndex = 54
        Me.cmd27.Text = "2x7"
        Me.cmd27.UseVisualStyleBackColor = False
        '
        'panel_impresoras
        '
        Me.panel_impresoras.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panel_impresoras.ColorActivado = True
        Me.panel_impresoras.ColorFondoPanel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panel_impresoras.ColorVisible = True
        Me.panel_impresoras.FlechaDerVisible = True
        Me.panel_impresoras.FlechaIzqVisible = True
        Me.panel_impresoras.Location = New System.Drawing.Point(22, 263)
        Me.panel_impresoras.MovimientoActivado = True
        Me.panel_impresoras.MovimientoVisible = True
        Me.panel_impresoras.Name = "panel_impresoras"
        Me.panel_impresoras.NumColumnasPanelInterno = 4
        Me.panel_impresoras.NumFilasPanelInterno = 2
        Me.panel_impresoras.Size = New System.Drawing.Size(451, 126)
        Me.panel_impresoras.TabIndex = 67
        '
        'GroupNumEtiquetas
        '
        Me.GroupNumEtiquetas.Controls.Add(Me.Label23)
        Me.GroupNumEtiquetas.Controls.Add(Me.cmd40)
        Me.GroupNumEtiquetas.Controls.Add(Me.cmd60)
        Me.GroupNumEtiquetas.Controls.Add(Me.cmd80)
        Me.GroupNumEtiquetas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupNumEtiquetas.Location = New System.Drawing.Point(495, 229)
        Me.GroupNumEtiquetas.Name = "GroupNumEtiquetas"
        Me.GroupNumEtiquetas.Size = New System.Drawing.Size(512, 187)
        Me.GroupNumEtiquetas.TabIndex = 66
        Me.GroupNumEtiquetas.TabStop = False
        Me.GroupNumEtiquetas.Text = "Etiquetas por página"
        Me.GroupNumEtiquetas.Visible = False
        '
        'cmd40
        '
        Me.cmd40.BackColor = System.Drawing.Color.White
        Me.cmd40.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmd40.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd40.Location = New System.Drawing.Point(20, 127)
        Me.cmd40.Name = "cmd40"
        Me.cmd40.Size = New System.Drawing.Size(465, 30)
        Me.cmd40.TabIndex = 56
        Me.cmd40.Text = "4x0"
        Me.cmd40.UseVisualStyleBackColor = False
        '
        'cmd60
        '
        Me.cmd60.BackColor = System.Drawing.Color.White
        Me.cmd60.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmd60.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd60.Location = New System.Drawing.Point(20, 85)
        Me.cmd60.Name = "cmd60"
        Me.cmd60.Size = New System.Drawing.Size(465, 30)
        Me.cmd60.TabIndex = 55
        Me.cmd60.Text = "6x0"
        Me.cmd60.UseVisualStyleBackColor = False
        '
        'cmd80
        '
        Me.cmd80.BackColor = System.Drawing.Color.White
        Me.cmd80.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd80.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmd80.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd80.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd80.Location = New System.Drawing.Point(20, 43)
        Me.cmd80.Name = "cmd80"
        Me.cmd80.Size = New System.Drawing.Size(465, 30)
        Me.cmd80.TabIndex = 54
        Me.cmd80.Text = "8x0"
        Me.cmd80.UseVisualStyleBackColor = False
        '
        'Group_margenes
        '
        Me.Group_margenes.Controls.Add(Me.txt_f)
        Me.Group_margenes.Controls.Add(Me.txt_e)
        Me.Group_margenes.Controls.Add(Me.txt_d)
        Me.Group_margenes.Controls.Add(Me.txt_c)
        Me.Group_margenes.Controls.Add(Me.txt_b)
        Me.Group_margenes.Controls.Add(Me.txt_a)
        Me.Group_margenes.Controls.Add(Me.Label21)
        Me.Group_margenes.Controls.Add(Me.Label20)
        Me.Group_margenes.Controls.Add(Me.Label19)
        Me.Group_margenes.Controls.Add(Me.Label18)
        Me.Group_margenes.Controls.Add(Me.Label17)
        Me.Group_margenes.Controls.Add(Me.Label16)
        Me.Group_margenes.Controls.Add(Me.PictureBox1)
        Me.Group_margenes.Controls.Add(Me.Label15)
        Me.Group_margenes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_margenes.Location = New System.Drawing.Point(960, 229)
        Me.Group_margenes.Name = "Group_margenes"
        Me.Group_margenes.Size = New System.Drawing.Size(525, 365)
        Me.Group_margenes.TabIndex = 61
        Me.Group_margenes.TabStop = False
        Me.Group_margenes.Text = "Márgenes (mm.)"
        Me.Group_margenes.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(375, 204)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 16)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "D: "
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(375, 176)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 16)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "C: "
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(375, 145)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 16)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "B: "
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(375, 117)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 16)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "A: "
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(14, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(314, 321)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(326, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(174, 26)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Tamaño del margen  "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(377, 14)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Label22"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(414, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Label22"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(414, 13)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Label22"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(453, 13)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 16)
        Me.Label23.TabIndex = 70
        Me.Label23.Text = "Label22"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(453, 12)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 16)
        Me.Label24.TabIndex = 70
        Me.Label24.Text = "Label22"
        '
        'frmDiseñoFolio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.fr_horizontal)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frmDiseñoFolio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmDiseñoFolio"
        Me.Group_datos.ResumeLayout(False)
        Me.Group_datos.PerformLayout()
        Me.Group_diseno.ResumeLayout(False)
        Me.Group_diseno.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Group_impresora.ResumeLayout(False)
        Me.Group_impresora.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Group_tamano.ResumeLayout(False)
        Me.Group_tamano.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fr_cabecera.ResumeLayout(False)
        Me.Panel_datos.ResumeLayout(False)
        Me.Panel_datos.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupNumEtiquetas.ResumeLayout(False)
        Me.GroupNumEtiquetas.PerformLayout()
        Me.Group_margenes.ResumeLayout(False)
        Me.Group_margenes.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
