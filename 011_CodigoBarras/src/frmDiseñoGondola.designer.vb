<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiseñoGondola
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiseñoGondola))
        Me.txt_nombreetiqueta = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.panelImpresoras = New Global.PanelTactil.PanelTactil()
        Me.fr_horizontal = New System.Windows.Forms.Panel()
        Me.lb_nombreetiqueta = New System.Windows.Forms.Label()
        Me.Group_datos = New System.Windows.Forms.GroupBox()
        Me.bt_on_pvp = New CodigoBarras.btnOnOff()
        Me.check_pvp_cen = New System.Windows.Forms.CheckBox()
        Me.check_pvp_neg = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.bt_on_corte = New CodigoBarras.btnOnOff()
        Me.bt_on_codigobarras = New CodigoBarras.btnOnOff()
        Me.bt_on_nombre = New CodigoBarras.btnOnOff()
        Me.check_codigo_cen = New System.Windows.Forms.CheckBox()
        Me.check_nombre_cen = New System.Windows.Forms.CheckBox()
        Me.check_codigo_neg = New System.Windows.Forms.CheckBox()
        Me.txt_e = New System.Windows.Forms.TextBox()
        Me.check_nombre_neg = New System.Windows.Forms.CheckBox()
        Me.lb_distanciaetiquetas = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lb_codigoetiqueta = New System.Windows.Forms.Label()
        Me.Group_diseno = New System.Windows.Forms.GroupBox()
        Me.txtCodBarras = New System.Windows.Forms.TextBox()
        Me.txtLinea_pvp = New System.Windows.Forms.TextBox()
        Me.txtLinea_nombre = New System.Windows.Forms.TextBox()
        Me.Group_impresora = New System.Windows.Forms.GroupBox()
        Me.lb_impresora = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmd_modificar = New System.Windows.Forms.Button()
        Me.cmdGuardarDiseño = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.Panel2.SuspendLayout()
        Me.Group_datos.SuspendLayout()
        Me.Group_diseno.SuspendLayout()
        Me.Group_impresora.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt_nombreetiqueta
        '
        Me.txt_nombreetiqueta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_nombreetiqueta.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nombreetiqueta.Location = New System.Drawing.Point(239, 27)
        Me.txt_nombreetiqueta.Margin = New System.Windows.Forms.Padding(0)
        Me.txt_nombreetiqueta.Name = "txt_nombreetiqueta"
        Me.txt_nombreetiqueta.Size = New System.Drawing.Size(233, 26)
        Me.txt_nombreetiqueta.TabIndex = 52
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.panelImpresoras)
        Me.Panel2.Controls.Add(Me.fr_horizontal)
        Me.Panel2.Controls.Add(Me.txt_nombreetiqueta)
        Me.Panel2.Controls.Add(Me.lb_nombreetiqueta)
        Me.Panel2.Controls.Add(Me.Group_datos)
        Me.Panel2.Controls.Add(Me.lb_codigoetiqueta)
        Me.Panel2.Controls.Add(Me.Group_diseno)
        Me.Panel2.Controls.Add(Me.Group_impresora)
        Me.Panel2.Location = New System.Drawing.Point(-8, 76)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1024, 569)
        Me.Panel2.TabIndex = 85
        '
        'panelImpresoras
        '
        Me.panelImpresoras.BackColor = System.Drawing.SystemColors.Control
        Me.panelImpresoras.ColorActivado = True
        Me.panelImpresoras.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.panelImpresoras.ColorVisible = True
        Me.panelImpresoras.FlechaDerVisible = True
        Me.panelImpresoras.FlechaIzqVisible = True
        Me.panelImpresoras.Location = New System.Drawing.Point(28, 429)
        Me.panelImpresoras.MovimientoActivado = True
        Me.panelImpresoras.MovimientoVisible = True
        Me.panelImpresoras.Name = "panelImpresoras"
        Me.panelImpresoras.NumColumnasPanelInterno = 4
        Me.panelImpresoras.NumFilasPanelInterno = 2
        Me.panelImpresoras.Size = New System.Drawing.Size(929, 116)
        Me.panelImpresoras.TabIndex = 3
        '
        'fr_horizontal
        '
        Me.fr_horizontal.BackColor = System.Drawing.SystemColors.Highlight
        Me.fr_horizontal.Location = New System.Drawing.Point(0, 0)
        Me.fr_horizontal.Name = "fr_horizontal"
        Me.fr_horizontal.Size = New System.Drawing.Size(1024, 1)
        Me.fr_horizontal.TabIndex = 63
        '
        'lb_nombreetiqueta
        '
        Me.lb_nombreetiqueta.AutoSize = True
        Me.lb_nombreetiqueta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_nombreetiqueta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_nombreetiqueta.Location = New System.Drawing.Point(32, 31)
        Me.lb_nombreetiqueta.Margin = New System.Windows.Forms.Padding(0)
        Me.lb_nombreetiqueta.Name = "lb_nombreetiqueta"
        Me.lb_nombreetiqueta.Size = New System.Drawing.Size(207, 14)
        Me.lb_nombreetiqueta.TabIndex = 53
        Me.lb_nombreetiqueta.Text = "Nombre/Descripción etiqueta :"
        Me.lb_nombreetiqueta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Group_datos
        '
        Me.Group_datos.Controls.Add(Me.bt_on_pvp)
        Me.Group_datos.Controls.Add(Me.check_pvp_cen)
        Me.Group_datos.Controls.Add(Me.check_pvp_neg)
        Me.Group_datos.Controls.Add(Me.Label13)
        Me.Group_datos.Controls.Add(Me.bt_on_corte)
        Me.Group_datos.Controls.Add(Me.bt_on_codigobarras)
        Me.Group_datos.Controls.Add(Me.bt_on_nombre)
        Me.Group_datos.Controls.Add(Me.check_codigo_cen)
        Me.Group_datos.Controls.Add(Me.check_nombre_cen)
        Me.Group_datos.Controls.Add(Me.check_codigo_neg)
        Me.Group_datos.Controls.Add(Me.txt_e)
        Me.Group_datos.Controls.Add(Me.check_nombre_neg)
        Me.Group_datos.Controls.Add(Me.lb_distanciaetiquetas)
        Me.Group_datos.Controls.Add(Me.Label12)
        Me.Group_datos.Controls.Add(Me.Label6)
        Me.Group_datos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_datos.Location = New System.Drawing.Point(16, 89)
        Me.Group_datos.Name = "Group_datos"
        Me.Group_datos.Size = New System.Drawing.Size(473, 288)
        Me.Group_datos.TabIndex = 67
        Me.Group_datos.TabStop = False
        Me.Group_datos.Text = "Datos"
        '
        'bt_on_pvp
        '
        Me.bt_on_pvp.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_pvp.Linea = -1
        Me.bt_on_pvp.Location = New System.Drawing.Point(168, 91)
        Me.bt_on_pvp.Name = "bt_on_pvp"
        Me.bt_on_pvp.Size = New System.Drawing.Size(94, 21)
        Me.bt_on_pvp.TabIndex = 86
        Me.bt_on_pvp.Valor = False
        '
        'check_pvp_cen
        '
        Me.check_pvp_cen.AutoSize = True
        Me.check_pvp_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_pvp_cen.Location = New System.Drawing.Point(378, 91)
        Me.check_pvp_cen.Name = "check_pvp_cen"
        Me.check_pvp_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_pvp_cen.TabIndex = 83
        Me.check_pvp_cen.Text = "Centrado"
        Me.check_pvp_cen.UseVisualStyleBackColor = True
        Me.check_pvp_cen.Visible = False
        '
        'check_pvp_neg
        '
        Me.check_pvp_neg.AutoSize = True
        Me.check_pvp_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_pvp_neg.Location = New System.Drawing.Point(284, 91)
        Me.check_pvp_neg.Name = "check_pvp_neg"
        Me.check_pvp_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_pvp_neg.TabIndex = 80
        Me.check_pvp_neg.Text = "Negrita"
        Me.check_pvp_neg.UseVisualStyleBackColor = True
        Me.check_pvp_neg.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(16, 94)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 14)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "Línea"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bt_on_corte
        '
        Me.bt_on_corte.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_corte.Linea = -1
        Me.bt_on_corte.Location = New System.Drawing.Point(168, 227)
        Me.bt_on_corte.Name = "bt_on_corte"
        Me.bt_on_corte.Size = New System.Drawing.Size(95, 21)
        Me.bt_on_corte.TabIndex = 76
        Me.bt_on_corte.Valor = False
        Me.bt_on_corte.Visible = False
        '
        'bt_on_codigobarras
        '
        Me.bt_on_codigobarras.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_codigobarras.Linea = -1
        Me.bt_on_codigobarras.Location = New System.Drawing.Point(168, 127)
        Me.bt_on_codigobarras.Name = "bt_on_codigobarras"
        Me.bt_on_codigobarras.Size = New System.Drawing.Size(95, 21)
        Me.bt_on_codigobarras.TabIndex = 75
        Me.bt_on_codigobarras.Valor = False
        '
        'bt_on_nombre
        '
        Me.bt_on_nombre.BackColor = System.Drawing.Color.Transparent
        Me.bt_on_nombre.Linea = -1
        Me.bt_on_nombre.Location = New System.Drawing.Point(168, 54)
        Me.bt_on_nombre.Name = "bt_on_nombre"
        Me.bt_on_nombre.Size = New System.Drawing.Size(95, 21)
        Me.bt_on_nombre.TabIndex = 74
        Me.bt_on_nombre.Valor = False
        '
        'check_codigo_cen
        '
        Me.check_codigo_cen.AutoSize = True
        Me.check_codigo_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_codigo_cen.Location = New System.Drawing.Point(377, 124)
        Me.check_codigo_cen.Name = "check_codigo_cen"
        Me.check_codigo_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_codigo_cen.TabIndex = 48
        Me.check_codigo_cen.Text = "Centrado"
        Me.check_codigo_cen.UseVisualStyleBackColor = True
        Me.check_codigo_cen.Visible = False
        '
        'check_nombre_cen
        '
        Me.check_nombre_cen.AutoSize = True
        Me.check_nombre_cen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_nombre_cen.Location = New System.Drawing.Point(378, 55)
        Me.check_nombre_cen.Name = "check_nombre_cen"
        Me.check_nombre_cen.Size = New System.Drawing.Size(79, 17)
        Me.check_nombre_cen.TabIndex = 46
        Me.check_nombre_cen.Text = "Centrado"
        Me.check_nombre_cen.UseVisualStyleBackColor = True
        Me.check_nombre_cen.Visible = False
        '
        'check_codigo_neg
        '
        Me.check_codigo_neg.AutoSize = True
        Me.check_codigo_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_codigo_neg.Location = New System.Drawing.Point(284, 124)
        Me.check_codigo_neg.Name = "check_codigo_neg"
        Me.check_codigo_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_codigo_neg.TabIndex = 42
        Me.check_codigo_neg.Text = "Negrita"
        Me.check_codigo_neg.UseVisualStyleBackColor = True
        Me.check_codigo_neg.Visible = False
        '
        'txt_e
        '
        Me.txt_e.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_e.Location = New System.Drawing.Point(196, 259)
        Me.txt_e.Name = "txt_e"
        Me.txt_e.Size = New System.Drawing.Size(37, 23)
        Me.txt_e.TabIndex = 73
        Me.txt_e.Text = "0"
        Me.txt_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'check_nombre_neg
        '
        Me.check_nombre_neg.AutoSize = True
        Me.check_nombre_neg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.check_nombre_neg.Location = New System.Drawing.Point(284, 55)
        Me.check_nombre_neg.Name = "check_nombre_neg"
        Me.check_nombre_neg.Size = New System.Drawing.Size(67, 17)
        Me.check_nombre_neg.TabIndex = 40
        Me.check_nombre_neg.Text = "Negrita"
        Me.check_nombre_neg.UseVisualStyleBackColor = True
        Me.check_nombre_neg.Visible = False
        '
        'lb_distanciaetiquetas
        '
        Me.lb_distanciaetiquetas.AutoSize = True
        Me.lb_distanciaetiquetas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lb_distanciaetiquetas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_distanciaetiquetas.Location = New System.Drawing.Point(16, 257)
        Me.lb_distanciaetiquetas.Margin = New System.Windows.Forms.Padding(0)
        Me.lb_distanciaetiquetas.Name = "lb_distanciaetiquetas"
        Me.lb_distanciaetiquetas.Size = New System.Drawing.Size(130, 28)
        Me.lb_distanciaetiquetas.TabIndex = 72
        Me.lb_distanciaetiquetas.Text = "Distancia entre" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "etiquetas"
        Me.lb_distanciaetiquetas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(16, 127)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(121, 14)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Código de barras"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(16, 58)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 14)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Nombre/Descripción"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_codigoetiqueta
        '
        Me.lb_codigoetiqueta.AutoSize = True
        Me.lb_codigoetiqueta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lb_codigoetiqueta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_codigoetiqueta.Location = New System.Drawing.Point(125, 99)
        Me.lb_codigoetiqueta.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_codigoetiqueta.Name = "lb_codigoetiqueta"
        Me.lb_codigoetiqueta.Size = New System.Drawing.Size(130, 18)
        Me.lb_codigoetiqueta.TabIndex = 68
        Me.lb_codigoetiqueta.Text = "Codigo etiqueta"
        Me.lb_codigoetiqueta.Visible = False
        '
        'Group_diseno
        '
        Me.Group_diseno.Controls.Add(Me.txtCodBarras)
        Me.Group_diseno.Controls.Add(Me.txtLinea_pvp)
        Me.Group_diseno.Controls.Add(Me.txtLinea_nombre)
        Me.Group_diseno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_diseno.Location = New System.Drawing.Point(495, 89)
        Me.Group_diseno.Name = "Group_diseno"
        Me.Group_diseno.Size = New System.Drawing.Size(503, 187)
        Me.Group_diseno.TabIndex = 69
        Me.Group_diseno.TabStop = False
        Me.Group_diseno.Text = "Diseño etiqueta"
        '
        'txtCodBarras
        '
        Me.txtCodBarras.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCodBarras.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodBarras.Font = New System.Drawing.Font("C39HrP24DmTt", 36.0!)
        Me.txtCodBarras.Location = New System.Drawing.Point(111, 101)
        Me.txtCodBarras.MaxLength = 12
        Me.txtCodBarras.Name = "txtCodBarras"
        Me.txtCodBarras.ReadOnly = True
        Me.txtCodBarras.Size = New System.Drawing.Size(271, 48)
        Me.txtCodBarras.TabIndex = 50
        Me.txtCodBarras.Tag = ""
        Me.txtCodBarras.Text = "4899990913101"
        Me.txtCodBarras.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCodBarras.Visible = False
        '
        'txtLinea_pvp
        '
        Me.txtLinea_pvp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLinea_pvp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtLinea_pvp.Location = New System.Drawing.Point(33, 75)
        Me.txtLinea_pvp.Name = "txtLinea_pvp"
        Me.txtLinea_pvp.Size = New System.Drawing.Size(417, 20)
        Me.txtLinea_pvp.TabIndex = 38
        Me.txtLinea_pvp.Text = "5,10 €"
        Me.txtLinea_pvp.Visible = False
        '
        'txtLinea_nombre
        '
        Me.txtLinea_nombre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLinea_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLinea_nombre.Location = New System.Drawing.Point(33, 56)
        Me.txtLinea_nombre.Name = "txtLinea_nombre"
        Me.txtLinea_nombre.Size = New System.Drawing.Size(417, 14)
        Me.txtLinea_nombre.TabIndex = 35
        Me.txtLinea_nombre.Text = "DISNEY PRINCESS ANILLO 4 MAS MI COLGANTE DE REGALO"
        Me.txtLinea_nombre.Visible = False
        '
        'Group_impresora
        '
        Me.Group_impresora.Controls.Add(Me.lb_impresora)
        Me.Group_impresora.Controls.Add(Me.Label4)
        Me.Group_impresora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group_impresora.Location = New System.Drawing.Point(16, 383)
        Me.Group_impresora.Name = "Group_impresora"
        Me.Group_impresora.Size = New System.Drawing.Size(982, 180)
        Me.Group_impresora.TabIndex = 75
        Me.Group_impresora.TabStop = False
        Me.Group_impresora.Text = "Impresoras"
        '
        'lb_impresora
        '
        Me.lb_impresora.AutoSize = True
        Me.lb_impresora.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_impresora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lb_impresora.Location = New System.Drawing.Point(8, 18)
        Me.lb_impresora.Name = "lb_impresora"
        Me.lb_impresora.Size = New System.Drawing.Size(238, 23)
        Me.lb_impresora.TabIndex = 2
        Me.lb_impresora.Text = "Impresora seleccionada "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(9, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(204, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Seleccione la/las impresora/as a utilizar"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Controls.Add(Me.LocucionVoz1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(-8, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 76)
        Me.Panel1.TabIndex = 84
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
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(84, 22)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(637, 29)
        Me.lblTitulo.TabIndex = 8
        Me.lblTitulo.Text = "Diseño gondola"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd_modificar
        '
        Me.cmd_modificar.BackColor = System.Drawing.Color.White
        Me.cmd_modificar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_modificar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_modificar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmd_modificar.Image = CType(resources.GetObject("cmd_modificar.Image"), System.Drawing.Image)
        Me.cmd_modificar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_modificar.Location = New System.Drawing.Point(474, 12)
        Me.cmd_modificar.Name = "cmd_modificar"
        Me.cmd_modificar.Size = New System.Drawing.Size(175, 56)
        Me.cmd_modificar.TabIndex = 78
        Me.cmd_modificar.Text = "Modificar"
        Me.cmd_modificar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_modificar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_modificar.UseVisualStyleBackColor = False
        Me.cmd_modificar.Visible = False
        '
        'cmdGuardarDiseño
        '
        Me.cmdGuardarDiseño.BackColor = System.Drawing.Color.White
        Me.cmdGuardarDiseño.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGuardarDiseño.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuardarDiseño.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdGuardarDiseño.Image = CType(resources.GetObject("cmdGuardarDiseño.Image"), System.Drawing.Image)
        Me.cmdGuardarDiseño.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGuardarDiseño.Location = New System.Drawing.Point(649, 12)
        Me.cmdGuardarDiseño.Name = "cmdGuardarDiseño"
        Me.cmdGuardarDiseño.Size = New System.Drawing.Size(175, 56)
        Me.cmdGuardarDiseño.TabIndex = 76
        Me.cmdGuardarDiseño.Text = "Guardar diseño"
        Me.cmdGuardarDiseño.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGuardarDiseño.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGuardarDiseño.UseVisualStyleBackColor = False
        Me.cmdGuardarDiseño.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmd_modificar)
        Me.Panel3.Controls.Add(Me.cmd_Salir)
        Me.Panel3.Controls.Add(Me.cmdGuardarDiseño)
        Me.Panel3.Location = New System.Drawing.Point(-7, 645)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1024, 83)
        Me.Panel3.TabIndex = 86
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(824, 12)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(178, 56)
        Me.cmd_Salir.TabIndex = 39
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = "101"
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.IdAudio = "-1"
        Me.LocucionVoz1.Location = New System.Drawing.Point(942, 6)
        Me.LocucionVoz1.Name = "LocucionVoz1"
        Me.LocucionVoz1.Size = New System.Drawing.Size(60, 60)
        Me.LocucionVoz1.TabIndex = 10
        '
        'frmDiseñoGondola
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "frmDiseñoGondola"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmDiseñoGondola"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Group_datos.ResumeLayout(False)
        Me.Group_datos.PerformLayout()
        Me.Group_diseno.ResumeLayout(False)
        Me.Group_diseno.PerformLayout()
        Me.Group_impresora.ResumeLayout(False)
        Me.Group_impresora.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txt_nombreetiqueta As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents panelImpresoras As Global.PanelTactil.PanelTactil
    Friend WithEvents fr_horizontal As Panel
    Friend WithEvents lb_nombreetiqueta As Label
    Friend WithEvents Group_datos As GroupBox
    Friend WithEvents bt_on_pvp As btnOnOff
    Friend WithEvents check_pvp_cen As CheckBox
    Friend WithEvents check_pvp_neg As CheckBox
    Friend WithEvents Label13 As Label
    Friend WithEvents bt_on_corte As btnOnOff
    Friend WithEvents bt_on_codigobarras As btnOnOff
    Friend WithEvents bt_on_nombre As btnOnOff
    Friend WithEvents check_codigo_cen As CheckBox
    Friend WithEvents check_nombre_cen As CheckBox
    Friend WithEvents check_codigo_neg As CheckBox
    Friend WithEvents txt_e As TextBox
    Friend WithEvents check_nombre_neg As CheckBox
    Friend WithEvents lb_distanciaetiquetas As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lb_codigoetiqueta As Label
    Friend WithEvents Group_diseno As GroupBox
    Friend WithEvents txtCodBarras As TextBox
    Friend WithEvents txtLinea_pvp As TextBox
    Friend WithEvents txtLinea_nombre As TextBox
    Friend WithEvents Group_impresora As GroupBox
    Friend WithEvents lb_impresora As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents cmd_modificar As Button
    Friend WithEvents cmdGuardarDiseño As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
End Class
