Partial Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpcionesCaja))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LocucionVoz2 = New LocucionVoz.LocucionVoz()
        Me.cmdAyudaHtml = New System.Windows.Forms.Button()
        Me.frConfigCaja = New System.Windows.Forms.Panel()
        Me.txtAyuda = New System.Windows.Forms.TextBox()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdValeDescuento = New System.Windows.Forms.Button()
        Me.LocucionVozMini11 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini10 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini9 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini6 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini5 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini4 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini3 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini2 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini1 = New LocucionVoz.LocucionVozMini()
        Me.lblDiasDevolucion = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.slDiasDevolucion = New System.Windows.Forms.TrackBar()
        Me.chkLineaXProducto = New System.Windows.Forms.CheckBox()
        Me.lbldiasCad = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.slDiasCad = New System.Windows.Forms.TrackBar()
        Me.chkPwdCambioEmpleado = New System.Windows.Forms.CheckBox()
        Me.cmdConteo = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optPosicion = New System.Windows.Forms.RadioButton()
        Me.optNombre = New System.Windows.Forms.RadioButton()
        Me.lblDiasTarjetaRegalo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.slCadTarjetaRegalo = New System.Windows.Forms.TrackBar()
        Me.chkEmplUnico = New System.Windows.Forms.CheckBox()
        Me.cmdPresupuesto = New System.Windows.Forms.Button()
        Me.chkEspDinDep = New System.Windows.Forms.CheckBox()
        Me.cmdConfigCaja = New System.Windows.Forms.Button()
        Me.cmdCambioCliente = New System.Windows.Forms.Button()
        Me.chkDefecto = New System.Windows.Forms.CheckBox()
        Me.cmdCajaInicial = New System.Windows.Forms.Button()
        Me.cmdBorrar = New System.Windows.Forms.Button()
        Me.cmdObservaciones = New System.Windows.Forms.Button()
        Me.cmdGastos = New System.Windows.Forms.Button()
        Me.cmdDevolucion = New System.Windows.Forms.Button()
        Me.cmdModificacion = New System.Windows.Forms.Button()
        Me.LocucionVozMini8 = New LocucionVoz.LocucionVozMini()
        Me.LocucionVozMini7 = New LocucionVoz.LocucionVozMini()
        Me.chkTipoCaja = New System.Windows.Forms.CheckBox()
        Me.chkCodBarras = New System.Windows.Forms.CheckBox()
        Me.chkVariosEmp = New System.Windows.Forms.CheckBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmdTarjetasRegalo = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.frConfigCaja.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.slDiasDevolucion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.slDiasCad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.slCadTarjetaRegalo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LocucionVoz2)
        Me.Panel1.Controls.Add(Me.cmdAyudaHtml)
        Me.Panel1.Controls.Add(Me.frConfigCaja)
        Me.Panel1.Controls.Add(Me.cmd_Ayuda)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1091, 592)
        Me.Panel1.TabIndex = 2
        '
        'LocucionVoz2
        '
        Me.LocucionVoz2.AudiosBotonAyuda = "40"
        Me.LocucionVoz2.AudiosNomPrograma = ""
        Me.LocucionVoz2.AudiosTipoProgramaAyuda = "33"
        Me.LocucionVoz2.CambiarTextoBoton = ""
        Me.LocucionVoz2.IdAudio = ""
        Me.LocucionVoz2.Location = New System.Drawing.Point(305, 6)
        Me.LocucionVoz2.Name = "LocucionVoz2"
        Me.LocucionVoz2.Size = New System.Drawing.Size(29, 26)
        Me.LocucionVoz2.TabIndex = 21
        '
        'cmdAyudaHtml
        '
        Me.cmdAyudaHtml.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdAyudaHtml.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAyudaHtml.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyudaHtml.Image = CType(resources.GetObject("cmdAyudaHtml.Image"), System.Drawing.Image)
        Me.cmdAyudaHtml.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAyudaHtml.Location = New System.Drawing.Point(983, 6)
        Me.cmdAyudaHtml.Name = "cmdAyudaHtml"
        Me.cmdAyudaHtml.Size = New System.Drawing.Size(35, 29)
        Me.cmdAyudaHtml.TabIndex = 18
        Me.cmdAyudaHtml.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAyudaHtml.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAyudaHtml.UseVisualStyleBackColor = False
        Me.cmdAyudaHtml.Visible = False
        '
        'frConfigCaja
        '
        Me.frConfigCaja.Controls.Add(Me.txtAyuda)
        Me.frConfigCaja.Location = New System.Drawing.Point(1085, 6)
        Me.frConfigCaja.Name = "frConfigCaja"
        Me.frConfigCaja.Size = New System.Drawing.Size(13, 7)
        Me.frConfigCaja.TabIndex = 17
        Me.frConfigCaja.Visible = False
        '
        'txtAyuda
        '
        Me.txtAyuda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAyuda.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAyuda.Location = New System.Drawing.Point(0, 0)
        Me.txtAyuda.Multiline = True
        Me.txtAyuda.Name = "txtAyuda"
        Me.txtAyuda.ReadOnly = True
        Me.txtAyuda.Size = New System.Drawing.Size(10, 0)
        Me.txtAyuda.TabIndex = 0
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Ayuda.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(943, 6)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(35, 29)
        Me.cmd_Ayuda.TabIndex = 16
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmd_Ayuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Salir.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(1024, 6)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(62, 32)
        Me.cmd_Salir.TabIndex = 15
        Me.cmd_Salir.Text = "Volver"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdTarjetasRegalo)
        Me.Panel2.Controls.Add(Me.cmdValeDescuento)
        Me.Panel2.Controls.Add(Me.LocucionVozMini11)
        Me.Panel2.Controls.Add(Me.LocucionVozMini10)
        Me.Panel2.Controls.Add(Me.LocucionVozMini9)
        Me.Panel2.Controls.Add(Me.LocucionVozMini6)
        Me.Panel2.Controls.Add(Me.LocucionVozMini5)
        Me.Panel2.Controls.Add(Me.LocucionVozMini4)
        Me.Panel2.Controls.Add(Me.LocucionVozMini3)
        Me.Panel2.Controls.Add(Me.LocucionVozMini2)
        Me.Panel2.Controls.Add(Me.LocucionVozMini1)
        Me.Panel2.Controls.Add(Me.lblDiasDevolucion)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.slDiasDevolucion)
        Me.Panel2.Controls.Add(Me.chkLineaXProducto)
        Me.Panel2.Controls.Add(Me.lbldiasCad)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.slDiasCad)
        Me.Panel2.Controls.Add(Me.chkPwdCambioEmpleado)
        Me.Panel2.Controls.Add(Me.cmdConteo)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.lblDiasTarjetaRegalo)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.slCadTarjetaRegalo)
        Me.Panel2.Controls.Add(Me.chkEmplUnico)
        Me.Panel2.Controls.Add(Me.cmdPresupuesto)
        Me.Panel2.Controls.Add(Me.chkEspDinDep)
        Me.Panel2.Controls.Add(Me.cmdConfigCaja)
        Me.Panel2.Controls.Add(Me.cmdCambioCliente)
        Me.Panel2.Controls.Add(Me.chkDefecto)
        Me.Panel2.Controls.Add(Me.cmdCajaInicial)
        Me.Panel2.Controls.Add(Me.cmdBorrar)
        Me.Panel2.Controls.Add(Me.cmdObservaciones)
        Me.Panel2.Controls.Add(Me.cmdGastos)
        Me.Panel2.Controls.Add(Me.cmdDevolucion)
        Me.Panel2.Controls.Add(Me.cmdModificacion)
        Me.Panel2.Controls.Add(Me.LocucionVozMini8)
        Me.Panel2.Controls.Add(Me.LocucionVozMini7)
        Me.Panel2.Controls.Add(Me.chkTipoCaja)
        Me.Panel2.Controls.Add(Me.chkCodBarras)
        Me.Panel2.Controls.Add(Me.chkVariosEmp)
        Me.Panel2.Location = New System.Drawing.Point(337, 41)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(746, 544)
        Me.Panel2.TabIndex = 16
        '
        'cmdValeDescuento
        '
        Me.cmdValeDescuento.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdValeDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdValeDescuento.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdValeDescuento.Image = CType(resources.GetObject("cmdValeDescuento.Image"), System.Drawing.Image)
        Me.cmdValeDescuento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdValeDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdValeDescuento.Location = New System.Drawing.Point(308, 478)
        Me.cmdValeDescuento.Name = "cmdValeDescuento"
        Me.cmdValeDescuento.Size = New System.Drawing.Size(140, 48)
        Me.cmdValeDescuento.TabIndex = 40
        Me.cmdValeDescuento.Text = "Vale(s) Dto."
        Me.cmdValeDescuento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdValeDescuento.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdValeDescuento.UseVisualStyleBackColor = False
        '
        'LocucionVozMini11
        '
        Me.LocucionVozMini11.AudiosBotonAyuda = ""
        Me.LocucionVozMini11.AudiosNomPrograma = ""
        Me.LocucionVozMini11.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini11.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini11.IdAudio = ""
        Me.LocucionVozMini11.Location = New System.Drawing.Point(683, 376)
        Me.LocucionVozMini11.Name = "LocucionVozMini11"
        Me.LocucionVozMini11.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini11.TabIndex = 36
        Me.LocucionVozMini11.Tag = "adcaja24"
        '
        'LocucionVozMini10
        '
        Me.LocucionVozMini10.AudiosBotonAyuda = ""
        Me.LocucionVozMini10.AudiosNomPrograma = ""
        Me.LocucionVozMini10.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini10.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini10.IdAudio = ""
        Me.LocucionVozMini10.Location = New System.Drawing.Point(683, 327)
        Me.LocucionVozMini10.Name = "LocucionVozMini10"
        Me.LocucionVozMini10.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini10.TabIndex = 35
        Me.LocucionVozMini10.Tag = "adcaja24"
        '
        'LocucionVozMini9
        '
        Me.LocucionVozMini9.AudiosBotonAyuda = ""
        Me.LocucionVozMini9.AudiosNomPrograma = ""
        Me.LocucionVozMini9.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini9.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini9.IdAudio = ""
        Me.LocucionVozMini9.Location = New System.Drawing.Point(265, 128)
        Me.LocucionVozMini9.Name = "LocucionVozMini9"
        Me.LocucionVozMini9.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini9.TabIndex = 34
        Me.LocucionVozMini9.Tag = "adcaja24"
        '
        'LocucionVozMini6
        '
        Me.LocucionVozMini6.AudiosBotonAyuda = ""
        Me.LocucionVozMini6.AudiosNomPrograma = ""
        Me.LocucionVozMini6.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini6.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini6.IdAudio = ""
        Me.LocucionVozMini6.Location = New System.Drawing.Point(556, 497)
        Me.LocucionVozMini6.Name = "LocucionVozMini6"
        Me.LocucionVozMini6.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini6.TabIndex = 31
        Me.LocucionVozMini6.Tag = "adcaja24"
        '
        'LocucionVozMini5
        '
        Me.LocucionVozMini5.AudiosBotonAyuda = ""
        Me.LocucionVozMini5.AudiosNomPrograma = ""
        Me.LocucionVozMini5.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini5.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini5.IdAudio = ""
        Me.LocucionVozMini5.Location = New System.Drawing.Point(556, 443)
        Me.LocucionVozMini5.Name = "LocucionVozMini5"
        Me.LocucionVozMini5.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini5.TabIndex = 30
        Me.LocucionVozMini5.Tag = "adcaja24"
        '
        'LocucionVozMini4
        '
        Me.LocucionVozMini4.AudiosBotonAyuda = ""
        Me.LocucionVozMini4.AudiosNomPrograma = ""
        Me.LocucionVozMini4.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini4.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini4.IdAudio = ""
        Me.LocucionVozMini4.Location = New System.Drawing.Point(556, 385)
        Me.LocucionVozMini4.Name = "LocucionVozMini4"
        Me.LocucionVozMini4.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini4.TabIndex = 29
        Me.LocucionVozMini4.Tag = "adcaja24"
        '
        'LocucionVozMini3
        '
        Me.LocucionVozMini3.AudiosBotonAyuda = ""
        Me.LocucionVozMini3.AudiosNomPrograma = ""
        Me.LocucionVozMini3.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini3.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini3.IdAudio = ""
        Me.LocucionVozMini3.Location = New System.Drawing.Point(556, 330)
        Me.LocucionVozMini3.Name = "LocucionVozMini3"
        Me.LocucionVozMini3.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini3.TabIndex = 28
        Me.LocucionVozMini3.Tag = "adcaja24"
        '
        'LocucionVozMini2
        '
        Me.LocucionVozMini2.AudiosBotonAyuda = ""
        Me.LocucionVozMini2.AudiosNomPrograma = ""
        Me.LocucionVozMini2.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini2.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini2.IdAudio = ""
        Me.LocucionVozMini2.Location = New System.Drawing.Point(556, 274)
        Me.LocucionVozMini2.Name = "LocucionVozMini2"
        Me.LocucionVozMini2.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini2.TabIndex = 27
        Me.LocucionVozMini2.Tag = "adcaja24"
        '
        'LocucionVozMini1
        '
        Me.LocucionVozMini1.AudiosBotonAyuda = ""
        Me.LocucionVozMini1.AudiosNomPrograma = ""
        Me.LocucionVozMini1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini1.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini1.IdAudio = ""
        Me.LocucionVozMini1.Location = New System.Drawing.Point(21, 97)
        Me.LocucionVozMini1.Name = "LocucionVozMini1"
        Me.LocucionVozMini1.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini1.TabIndex = 26
        Me.LocucionVozMini1.Tag = "adcaja24"
        '
        'lblDiasDevolucion
        '
        Me.lblDiasDevolucion.Location = New System.Drawing.Point(329, 185)
        Me.lblDiasDevolucion.Name = "lblDiasDevolucion"
        Me.lblDiasDevolucion.Size = New System.Drawing.Size(23, 26)
        Me.lblDiasDevolucion.TabIndex = 25
        Me.lblDiasDevolucion.Text = ""
        Me.lblDiasDevolucion.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(83, 185)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 15)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Días Devolución"
        '
        'slDiasDevolucion
        '
        Me.slDiasDevolucion.Location = New System.Drawing.Point(214, 181)
        Me.slDiasDevolucion.Maximum = 60
        Me.slDiasDevolucion.Minimum = 1
        Me.slDiasDevolucion.Name = "slDiasDevolucion"
        Me.slDiasDevolucion.Size = New System.Drawing.Size(113, 45)
        Me.slDiasDevolucion.TabIndex = 23
        Me.slDiasDevolucion.Value = 1
        '
        'chkLineaXProducto
        '
        Me.chkLineaXProducto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkLineaXProducto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLineaXProducto.Location = New System.Drawing.Point(21, 250)
        Me.chkLineaXProducto.Name = "chkLineaXProducto"
        Me.chkLineaXProducto.Size = New System.Drawing.Size(249, 21)
        Me.chkLineaXProducto.TabIndex = 22
        Me.chkLineaXProducto.Text = "Línea Ventas x Producto"
        Me.chkLineaXProducto.UseVisualStyleBackColor = True
        '
        'lbldiasCad
        '
        Me.lbldiasCad.Location = New System.Drawing.Point(329, 103)
        Me.lbldiasCad.Name = "lbldiasCad"
        Me.lbldiasCad.Size = New System.Drawing.Size(23, 26)
        Me.lbldiasCad.TabIndex = 20
        Me.lbldiasCad.Text = ""
        Me.lbldiasCad.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(83, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 15)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Días Cadu."
        '
        'slDiasCad
        '
        Me.slDiasCad.Location = New System.Drawing.Point(214, 99)
        Me.slDiasCad.Maximum = 60
        Me.slDiasCad.Minimum = 1
        Me.slDiasCad.Name = "slDiasCad"
        Me.slDiasCad.Size = New System.Drawing.Size(113, 45)
        Me.slDiasCad.TabIndex = 18
        Me.slDiasCad.Value = 1
        '
        'chkPwdCambioEmpleado
        '
        Me.chkPwdCambioEmpleado.AutoSize = True
        Me.chkPwdCambioEmpleado.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkPwdCambioEmpleado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPwdCambioEmpleado.Location = New System.Drawing.Point(21, 404)
        Me.chkPwdCambioEmpleado.Name = "chkPwdCambioEmpleado"
        Me.chkPwdCambioEmpleado.Size = New System.Drawing.Size(156, 19)
        Me.chkPwdCambioEmpleado.TabIndex = 17
        Me.chkPwdCambioEmpleado.Text = "Pwd al cambiar Empl."
        Me.chkPwdCambioEmpleado.UseVisualStyleBackColor = True
        '
        'cmdConteo
        '
        Me.cmdConteo.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdConteo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdConteo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConteo.Image = CType(resources.GetObject("cmdConteo.Image"), System.Drawing.Image)
        Me.cmdConteo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConteo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdConteo.Location = New System.Drawing.Point(444, 40)
        Me.cmdConteo.Name = "cmdConteo"
        Me.cmdConteo.Size = New System.Drawing.Size(118, 44)
        Me.cmdConteo.TabIndex = 16
        Me.cmdConteo.Text = "Conteo"
        Me.cmdConteo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConteo.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdConteo.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optPosicion)
        Me.GroupBox1.Controls.Add(Me.optNombre)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(21, 352)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(235, 48)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Foto/Imagen"
        '
        'optPosicion
        '
        Me.optPosicion.AutoSize = True
        Me.optPosicion.Location = New System.Drawing.Point(149, 19)
        Me.optPosicion.Name = "optPosicion"
        Me.optPosicion.Size = New System.Drawing.Size(60, 17)
        Me.optPosicion.TabIndex = 1
        Me.optPosicion.TabStop = True
        Me.optPosicion.Text = "Posición"
        Me.optPosicion.UseVisualStyleBackColor = True
        '
        'optNombre
        '
        Me.optNombre.AutoSize = True
        Me.optNombre.Location = New System.Drawing.Point(9, 19)
        Me.optNombre.Name = "optNombre"
        Me.optNombre.Size = New System.Drawing.Size(62, 17)
        Me.optNombre.TabIndex = 0
        Me.optNombre.TabStop = True
        Me.optNombre.Text = "Nombre"
        Me.optNombre.UseVisualStyleBackColor = True
        '
        'lblDiasTarjetaRegalo
        '
        Me.lblDiasTarjetaRegalo.Location = New System.Drawing.Point(329, 260)
        Me.lblDiasTarjetaRegalo.Name = "lblDiasTarjetaRegalo"
        Me.lblDiasTarjetaRegalo.Size = New System.Drawing.Size(23, 26)
        Me.lblDiasTarjetaRegalo.TabIndex = 13
        Me.lblDiasTarjetaRegalo.Text = ""
        Me.lblDiasTarjetaRegalo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(83, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 15)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Días Cadu. T. Regalo"
        '
        'slCadTarjetaRegalo
        '
        Me.slCadTarjetaRegalo.Location = New System.Drawing.Point(214, 256)
        Me.slCadTarjetaRegalo.Maximum = 60
        Me.slCadTarjetaRegalo.Minimum = 1
        Me.slCadTarjetaRegalo.Name = "slCadTarjetaRegalo"
        Me.slCadTarjetaRegalo.Size = New System.Drawing.Size(113, 45)
        Me.slCadTarjetaRegalo.TabIndex = 11
        Me.slCadTarjetaRegalo.Value = 1
        '
        'chkEmplUnico
        '
        Me.chkEmplUnico.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkEmplUnico.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmplUnico.Location = New System.Drawing.Point(21, 330)
        Me.chkEmplUnico.MinimumSize = New System.Drawing.Size(4, 15)
        Me.chkEmplUnico.Name = "chkEmplUnico"
        Me.chkEmplUnico.Size = New System.Drawing.Size(156, 19)
        Me.chkEmplUnico.TabIndex = 10
        Me.chkEmplUnico.Text = "Empleado Único"
        Me.chkEmplUnico.UseVisualStyleBackColor = True
        '
        'cmdPresupuesto
        '
        Me.cmdPresupuesto.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdPresupuesto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPresupuesto.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPresupuesto.Image = CType(resources.GetObject("cmdPresupuesto.Image"), System.Drawing.Image)
        Me.cmdPresupuesto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPresupuesto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPresupuesto.Location = New System.Drawing.Point(29, 40)
        Me.cmdPresupuesto.Name = "cmdPresupuesto"
        Me.cmdPresupuesto.Size = New System.Drawing.Size(152, 44)
        Me.cmdPresupuesto.TabIndex = 8
        Me.cmdPresupuesto.Text = "Condiciones y Ofertas"
        Me.cmdPresupuesto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPresupuesto.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdPresupuesto.UseVisualStyleBackColor = False
        '
        'chkEspDinDep
        '
        Me.chkEspDinDep.AutoSize = True
        Me.chkEspDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkEspDinDep.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEspDinDep.Location = New System.Drawing.Point(21, 176)
        Me.chkEspDinDep.Name = "chkEspDinDep"
        Me.chkEspDinDep.Size = New System.Drawing.Size(221, 19)
        Me.chkEspDinDep.TabIndex = 6
        Me.chkEspDinDep.Text = "Espe. Dinero Depositar c.Cobro"
        Me.chkEspDinDep.UseVisualStyleBackColor = True
        '
        'cmdConfigCaja
        '
        Me.cmdConfigCaja.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdConfigCaja.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdConfigCaja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigCaja.Image = CType(resources.GetObject("cmdConfigCaja.Image"), System.Drawing.Image)
        Me.cmdConfigCaja.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConfigCaja.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdConfigCaja.Location = New System.Drawing.Point(444, 99)
        Me.cmdConfigCaja.Name = "cmdConfigCaja"
        Me.cmdConfigCaja.Size = New System.Drawing.Size(118, 46)
        Me.cmdConfigCaja.TabIndex = 4
        Me.cmdConfigCaja.Text = "Configuración"
        Me.cmdConfigCaja.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConfigCaja.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdConfigCaja.UseVisualStyleBackColor = False
        Me.cmdConfigCaja.Visible = False
        '
        'cmdCambioCliente
        '
        Me.cmdCambioCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdCambioCliente.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCambioCliente.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambioCliente.Image = CType(resources.GetObject("cmdCambioCliente.Image"), System.Drawing.Image)
        Me.cmdCambioCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCambioCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCambioCliente.Location = New System.Drawing.Point(308, 227)
        Me.cmdCambioCliente.Name = "cmdCambioCliente"
        Me.cmdCambioCliente.Size = New System.Drawing.Size(140, 46)
        Me.cmdCambioCliente.TabIndex = 3
        Me.cmdCambioCliente.Text = "Cambio Cliente"
        Me.cmdCambioCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCambioCliente.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdCambioCliente.UseVisualStyleBackColor = False
        '
        'chkDefecto
        '
        Me.chkDefecto.AutoSize = True
        Me.chkDefecto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkDefecto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDefecto.Location = New System.Drawing.Point(21, 379)
        Me.chkDefecto.Name = "chkDefecto"
        Me.chkDefecto.Size = New System.Drawing.Size(203, 19)
        Me.chkDefecto.TabIndex = 2
        Me.chkDefecto.Text = "Imagen x Defecto Productos"
        Me.chkDefecto.UseVisualStyleBackColor = True
        '
        'cmdCajaInicial
        '
        Me.cmdCajaInicial.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdCajaInicial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCajaInicial.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCajaInicial.Image = CType(resources.GetObject("cmdCajaInicial.Image"), System.Drawing.Image)
        Me.cmdCajaInicial.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCajaInicial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCajaInicial.Location = New System.Drawing.Point(605, 497)
        Me.cmdCajaInicial.Name = "cmdCajaInicial"
        Me.cmdCajaInicial.Size = New System.Drawing.Size(120, 40)
        Me.cmdCajaInicial.TabIndex = 9
        Me.cmdCajaInicial.Text = "Inicial"
        Me.cmdCajaInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCajaInicial.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdCajaInicial.UseVisualStyleBackColor = False
        '
        'cmdBorrar
        '
        Me.cmdBorrar.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBorrar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBorrar.Image = CType(resources.GetObject("cmdBorrar.Image"), System.Drawing.Image)
        Me.cmdBorrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBorrar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBorrar.Location = New System.Drawing.Point(605, 54)
        Me.cmdBorrar.Name = "cmdBorrar"
        Me.cmdBorrar.Size = New System.Drawing.Size(120, 40)
        Me.cmdBorrar.TabIndex = 3
        Me.cmdBorrar.Text = "Borrar"
        Me.cmdBorrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBorrar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdBorrar.UseVisualStyleBackColor = False
        '
        'cmdObservaciones
        '
        Me.cmdObservaciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdObservaciones.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdObservaciones.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdObservaciones.Image = CType(resources.GetObject("cmdObservaciones.Image"), System.Drawing.Image)
        Me.cmdObservaciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdObservaciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdObservaciones.Location = New System.Drawing.Point(308, 351)
        Me.cmdObservaciones.Name = "cmdObservaciones"
        Me.cmdObservaciones.Size = New System.Drawing.Size(140, 48)
        Me.cmdObservaciones.TabIndex = 5
        Me.cmdObservaciones.Text = "Observaciones"
        Me.cmdObservaciones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObservaciones.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdObservaciones.UseVisualStyleBackColor = False
        '
        'cmdGastos
        '
        Me.cmdGastos.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdGastos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGastos.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastos.Image = CType(resources.GetObject("cmdGastos.Image"), System.Drawing.Image)
        Me.cmdGastos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGastos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGastos.Location = New System.Drawing.Point(308, 54)
        Me.cmdGastos.Name = "cmdGastos"
        Me.cmdGastos.Size = New System.Drawing.Size(140, 40)
        Me.cmdGastos.TabIndex = 2
        Me.cmdGastos.Text = "Gastos"
        Me.cmdGastos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGastos.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdGastos.UseVisualStyleBackColor = False
        '
        'cmdDevolucion
        '
        Me.cmdDevolucion.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdDevolucion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDevolucion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDevolucion.Image = CType(resources.GetObject("cmdDevolucion.Image"), System.Drawing.Image)
        Me.cmdDevolucion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDevolucion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDevolucion.Location = New System.Drawing.Point(308, 403)
        Me.cmdDevolucion.Name = "cmdDevolucion"
        Me.cmdDevolucion.Size = New System.Drawing.Size(140, 49)
        Me.cmdDevolucion.TabIndex = 7
        Me.cmdDevolucion.Text = "Devolución"
        Me.cmdDevolucion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDevolucion.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdDevolucion.UseVisualStyleBackColor = False
        '
        'cmdModificacion
        '
        Me.cmdModificacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdModificacion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdModificacion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModificacion.Image = CType(resources.GetObject("cmdModificacion.Image"), System.Drawing.Image)
        Me.cmdModificacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModificacion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdModificacion.Location = New System.Drawing.Point(605, 403)
        Me.cmdModificacion.Name = "cmdModificacion"
        Me.cmdModificacion.Size = New System.Drawing.Size(120, 49)
        Me.cmdModificacion.TabIndex = 6
        Me.cmdModificacion.Text = "Modificación"
        Me.cmdModificacion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModificacion.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdModificacion.UseVisualStyleBackColor = False
        '
        'LocucionVozMini8
        '
        Me.LocucionVozMini8.AudiosBotonAyuda = ""
        Me.LocucionVozMini8.AudiosNomPrograma = ""
        Me.LocucionVozMini8.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini8.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini8.IdAudio = ""
        Me.LocucionVozMini8.Location = New System.Drawing.Point(683, 45)
        Me.LocucionVozMini8.Name = "LocucionVozMini8"
        Me.LocucionVozMini8.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini8.TabIndex = 14
        Me.LocucionVozMini8.Tag = "adcaja24"
        '
        'LocucionVozMini7
        '
        Me.LocucionVozMini7.AudiosBotonAyuda = ""
        Me.LocucionVozMini7.AudiosNomPrograma = ""
        Me.LocucionVozMini7.AudiosTipoProgramaAyuda = ""
        Me.LocucionVozMini7.ColorFondoBoton = System.Drawing.Color.Yellow
        Me.LocucionVozMini7.IdAudio = ""
        Me.LocucionVozMini7.Location = New System.Drawing.Point(683, 497)
        Me.LocucionVozMini7.Name = "LocucionVozMini7"
        Me.LocucionVozMini7.Size = New System.Drawing.Size(42, 40)
        Me.LocucionVozMini7.TabIndex = 14
        Me.LocucionVozMini7.Tag = "adcaja24"
        '
        'chkTipoCaja
        '
        Me.chkTipoCaja.AutoSize = True
        Me.chkTipoCaja.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkTipoCaja.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoCaja.Location = New System.Drawing.Point(21, 149)
        Me.chkTipoCaja.Name = "chkTipoCaja"
        Me.chkTipoCaja.Size = New System.Drawing.Size(233, 19)
        Me.chkTipoCaja.TabIndex = 0
        Me.chkTipoCaja.Text = "Concepto por Línea Producto"
        Me.chkTipoCaja.UseVisualStyleBackColor = True
        '
        'chkCodBarras
        '
        Me.chkCodBarras.AutoSize = True
        Me.chkCodBarras.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkCodBarras.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCodBarras.Location = New System.Drawing.Point(21, 229)
        Me.chkCodBarras.Name = "chkCodBarras"
        Me.chkCodBarras.Size = New System.Drawing.Size(215, 19)
        Me.chkCodBarras.TabIndex = 2
        Me.chkCodBarras.Text = "Buscar por Código de Barras"
        Me.chkCodBarras.UseVisualStyleBackColor = True
        '
        'chkVariosEmp
        '
        Me.chkVariosEmp.AutoSize = True
        Me.chkVariosEmp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkVariosEmp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVariosEmp.Location = New System.Drawing.Point(21, 203)
        Me.chkVariosEmp.Name = "chkVariosEmp"
        Me.chkVariosEmp.Size = New System.Drawing.Size(177, 19)
        Me.chkVariosEmp.TabIndex = 4
        Me.chkVariosEmp.Text = "Vendedores SIN Límite"
        Me.chkVariosEmp.UseVisualStyleBackColor = True
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(1, 6)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(255, 19)
        Me.lblTitulo.TabIndex = 5
        Me.lblTitulo.Text = "Opciones de la caja registradora"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdTarjetasRegalo
        '
        Me.cmdTarjetasRegalo.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdTarjetasRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTarjetasRegalo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTarjetasRegalo.Image = CType(resources.GetObject("cmdTarjetasRegalo.Image"), System.Drawing.Image)
        Me.cmdTarjetasRegalo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTarjetasRegalo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTarjetasRegalo.Location = New System.Drawing.Point(29, 99)
        Me.cmdTarjetasRegalo.Name = "cmdTarjetasRegalo"
        Me.cmdTarjetasRegalo.Size = New System.Drawing.Size(178, 44)
        Me.cmdTarjetasRegalo.TabIndex = 41
        Me.cmdTarjetasRegalo.Text = "Tarjetas Regalo(s)"
        Me.cmdTarjetasRegalo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTarjetasRegalo.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdTarjetasRegalo.UseVisualStyleBackColor = False
        '
        'frmOpcionesCaja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1091, 592)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOpcionesCaja"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frConfigCaja.ResumeLayout(False)
        Me.frConfigCaja.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.slDiasDevolucion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.slDiasCad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.slCadTarjetaRegalo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
