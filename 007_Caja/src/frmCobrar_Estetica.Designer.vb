Partial Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCobrar_Estetica))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.frInfoDinDep = New System.Windows.Forms.Panel()
        Me.cmdCancelarDinDep = New System.Windows.Forms.Button()
        Me.cmdAceptarDinDep = New System.Windows.Forms.Button()
        Me.lblNomclienteDindep = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDinDep = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdDeuda = New System.Windows.Forms.Button()
        Me.SeparacionV2 = New System.Windows.Forms.Panel()
        Me.frTicketAviso = New System.Windows.Forms.Panel()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.frPideVale = New System.Windows.Forms.Panel()
        Me.frNoExisteVale = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblCaducidad = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEmpleado = New System.Windows.Forms.Label()
        Me.lblFactura = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblFaltaNumero = New System.Windows.Forms.Label()
        Me.cmdAplicaVale = New System.Windows.Forms.Button()
        Me.cmdCancelaVale = New System.Windows.Forms.Button()
        Me.txtnumVale = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.frPagoMixto = New System.Windows.Forms.Panel()
        Me.txtMixtoCambio = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMixtoEfectivo = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMixtoTarjeta = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.frObservacionesVenta = New System.Windows.Forms.Panel()
        Me.txtObsVenta = New System.Windows.Forms.TextBox()
        Me.lblCaracteresObsVenta = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.frAbonoInfo = New System.Windows.Forms.Panel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.cmdEntregarVale = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chk_Cajetin = New System.Windows.Forms.CheckBox()
        Me.chkImprimirTicket = New System.Windows.Forms.CheckBox()
        Me.chkFactura = New System.Windows.Forms.CheckBox()
        Me.txtCambio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEntrega = New System.Windows.Forms.TextBox()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdapliVale = New System.Windows.Forms.Button()
        Me.cmdPagoTarjetaRegalo = New System.Windows.Forms.Button()
        Me.lblInfoVale = New System.Windows.Forms.Label()
        Me.lblInfoTarjetaRegalo = New System.Windows.Forms.Label()
        Me.frBoletaFactura = New System.Windows.Forms.GroupBox()
        Me.optFactura = New System.Windows.Forms.RadioButton()
        Me.optBoleta = New System.Windows.Forms.RadioButton()
        Me.chkFacturaA5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.lb_descripcionnum = New System.Windows.Forms.Label()
        Me.chkTicketEmail = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblDisponibles = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.chkFactura10 = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cmdTerminarVenta = New System.Windows.Forms.Button()
        Me.cmdSalirCobrar = New System.Windows.Forms.Button()
        Me.frFormasPago = New System.Windows.Forms.Panel()
        Me.panelFormasPago = New PanelTactil.PanelTactil()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
        Me.cmbRepDom = New System.Windows.Forms.ComboBox()
        Me.frEnviandoTicketBai = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tmrFormasPago = New System.Windows.Forms.Timer(Me._components)
        Me.tmrParpadeoTerminarVenta = New System.Windows.Forms.Timer(Me._components)
        Me.cmdBonoDenda = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.frInfoDinDep.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SeparacionV2.SuspendLayout()
        Me.frTicketAviso.SuspendLayout()
        Me.frPideVale.SuspendLayout()
        Me.frNoExisteVale.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.frPagoMixto.SuspendLayout()
        Me.frObservacionesVenta.SuspendLayout()
        Me.frAbonoInfo.SuspendLayout()
        Me.frBoletaFactura.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frFormasPago.SuspendLayout()
        Me.frEnviandoTicketBai.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.lblCliente)
        Me.Panel1.Controls.Add(Me.frInfoDinDep)
        Me.Panel1.Controls.Add(Me.cmdDeuda)
        Me.Panel1.Controls.Add(Me.SeparacionV2)
        Me.Panel1.Controls.Add(Me.cmdTerminarVenta)
        Me.Panel1.Controls.Add(Me.cmdSalirCobrar)
        Me.Panel1.Controls.Add(Me.frFormasPago)
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH2)
        Me.Panel1.Controls.Add(Me.fr_SeparacionH1)
        Me.Panel1.Controls.Add(Me.fr_SeparacionV)
        Me.Panel1.Controls.Add(Me.cmbRepDom)
        Me.Panel1.Controls.Add(Me.frEnviandoTicketBai)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 768)
        Me.Panel1.TabIndex = 0
        '
        'lblCliente
        '
        Me.lblCliente.AutoSize = True
        Me.lblCliente.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.Location = New System.Drawing.Point(10, 99)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(9, 14)
        Me.lblCliente.TabIndex = 37
        Me.lblCliente.Text = "lblCliente"
        Me.lblCliente.Visible = False
        '
        'frInfoDinDep
        '
        Me.frInfoDinDep.Controls.Add(Me.cmdCancelarDinDep)
        Me.frInfoDinDep.Controls.Add(Me.cmdAceptarDinDep)
        Me.frInfoDinDep.Controls.Add(Me.lblNomclienteDindep)
        Me.frInfoDinDep.Controls.Add(Me.Label6)
        Me.frInfoDinDep.Controls.Add(Me.Panel2)
        Me.frInfoDinDep.Location = New System.Drawing.Point(8, 116)
        Me.frInfoDinDep.Name = "frInfoDinDep"
        Me.frInfoDinDep.Size = New System.Drawing.Size(133, 48)
        Me.frInfoDinDep.TabIndex = 32
        Me.frInfoDinDep.Visible = False
        '
        'cmdCancelarDinDep
        '
        Me.cmdCancelarDinDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.cmdCancelarDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelarDinDep.Image = CType(resources.GetObject("cmdCancelarDinDep.Image"), System.Drawing.Image)
        Me.cmdCancelarDinDep.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdCancelarDinDep.Location = New System.Drawing.Point(8, 2)
        Me.cmdCancelarDinDep.Name = "cmdCancelarDinDep"
        Me.cmdCancelarDinDep.Size = New System.Drawing.Size(42, 16)
        Me.cmdCancelarDinDep.TabIndex = 36
        Me.cmdCancelarDinDep.Text = "&Cancel"
        Me.cmdCancelarDinDep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelarDinDep.UseVisualStyleBackColor = False
        '
        'cmdAceptarDinDep
        '
        Me.cmdAceptarDinDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.cmdAceptarDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptarDinDep.Image = CType(resources.GetObject("cmdAceptarDinDep.Image"), System.Drawing.Image)
        Me.cmdAceptarDinDep.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdAceptarDinDep.Location = New System.Drawing.Point(56, 2)
        Me.cmdAceptarDinDep.Name = "cmdAceptarDinDep"
        Me.cmdAceptarDinDep.Size = New System.Drawing.Size(43, 16)
        Me.cmdAceptarDinDep.TabIndex = 35
        Me.cmdAceptarDinDep.Text = "SI"
        Me.cmdAceptarDinDep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAceptarDinDep.UseVisualStyleBackColor = False
        '
        'lblNomclienteDindep
        '
        Me.lblNomclienteDindep.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomclienteDindep.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomclienteDindep.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblNomclienteDindep.Location = New System.Drawing.Point(33, 31)
        Me.lblNomclienteDindep.Name = "lblNomclienteDindep"
        Me.lblNomclienteDindep.Size = New System.Drawing.Size(67, 13)
        Me.lblNomclienteDindep.TabIndex = 34
        Me.lblNomclienteDindep.Text = " "
        Me.lblNomclienteDindep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label6.Location = New System.Drawing.Point(33, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "CLIENTE:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel2.Controls.Add(Me.txtDinDep)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(4, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(130, 47)
        Me.Panel2.TabIndex = 32
        '
        'txtDinDep
        '
        Me.txtDinDep.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDinDep.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDinDep.Location = New System.Drawing.Point(17, 19)
        Me.txtDinDep.MaxLength = 7
        Me.txtDinDep.Name = "txtDinDep"
        Me.txtDinDep.ReadOnly = True
        Me.txtDinDep.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtDinDep.Size = New System.Drawing.Size(95, 19)
        Me.txtDinDep.TabIndex = 29
        Me.txtDinDep.Text = "0,00"
        Me.txtDinDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label5.Location = New System.Drawing.Point(5, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 35)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "HAY DEUDA. ¿ACEPTAR ANTICIPO?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDeuda
        '
        Me.cmdDeuda.BackColor = System.Drawing.Color.White
        Me.cmdDeuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDeuda.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeuda.Image = CType(resources.GetObject("cmdDeuda.Image"), System.Drawing.Image)
        Me.cmdDeuda.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDeuda.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdDeuda.Location = New System.Drawing.Point(154, 395)
        Me.cmdDeuda.Name = "cmdDeuda"
        Me.cmdDeuda.Size = New System.Drawing.Size(73, 76)
        Me.cmdDeuda.TabIndex = 36
        Me.cmdDeuda.Text = "Gestión Clientes"
        Me.cmdDeuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDeuda.UseVisualStyleBackColor = False
        Me.cmdDeuda.Visible = False
        '
        'SeparacionV2
        '
        Me.SeparacionV2.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.SeparacionV2.Controls.Add(Me.frTicketAviso)
        Me.SeparacionV2.Controls.Add(Me.frPideVale)
        Me.SeparacionV2.Controls.Add(Me.frPagoMixto)
        Me.SeparacionV2.Controls.Add(Me.frObservacionesVenta)
        Me.SeparacionV2.Controls.Add(Me.frAbonoInfo)
        Me.SeparacionV2.Controls.Add(Me.chk_Cajetin)
        Me.SeparacionV2.Controls.Add(Me.chkImprimirTicket)
        Me.SeparacionV2.Controls.Add(Me.chkFactura)
        Me.SeparacionV2.Controls.Add(Me.txtCambio)
        Me.SeparacionV2.Controls.Add(Me.Label3)
        Me.SeparacionV2.Controls.Add(Me.txtEntrega)
        Me.SeparacionV2.Controls.Add(Me.txtTotal)
        Me.SeparacionV2.Controls.Add(Me.Label1)
        Me.SeparacionV2.Controls.Add(Me.Label9)
        Me.SeparacionV2.Controls.Add(Me.Label7)
        Me.SeparacionV2.Controls.Add(Me.Label2)
        Me.SeparacionV2.Controls.Add(Me.cmdapliVale)
        Me.SeparacionV2.Controls.Add(Me.cmdPagoTarjetaRegalo)
        Me.SeparacionV2.Controls.Add(Me.lblInfoVale)
        Me.SeparacionV2.Controls.Add(Me.lblInfoTarjetaRegalo)
        Me.SeparacionV2.Controls.Add(Me.frBoletaFactura)
        Me.SeparacionV2.Controls.Add(Me.chkFacturaA5)
        Me.SeparacionV2.Controls.Add(Me.CheckBox1)
        Me.SeparacionV2.Controls.Add(Me.lb_descripcionnum)
        Me.SeparacionV2.Controls.Add(Me.chkTicketEmail)
        Me.SeparacionV2.Controls.Add(Me.PictureBox1)
        Me.SeparacionV2.Controls.Add(Me.lblDisponibles)
        Me.SeparacionV2.Controls.Add(Me.Label20)
        Me.SeparacionV2.Controls.Add(Me.lblNomCliente)
        Me.SeparacionV2.Controls.Add(Me.chkFactura10)
        Me.SeparacionV2.Controls.Add(Me.PictureBox2)
        Me.SeparacionV2.Controls.Add(Me.cmdBonoDenda)
        Me.SeparacionV2.Location = New System.Drawing.Point(548, 36)
        Me.SeparacionV2.Name = "SeparacionV2"
        Me.SeparacionV2.Size = New System.Drawing.Size(461, 676)
        Me.SeparacionV2.TabIndex = 27
        '
        'frTicketAviso
        '
        Me.frTicketAviso.Controls.Add(Me.Button14)
        Me.frTicketAviso.Controls.Add(Me.Label23)
        Me.frTicketAviso.Controls.Add(Me.Label22)
        Me.frTicketAviso.Location = New System.Drawing.Point(170, 158)
        Me.frTicketAviso.Name = "frTicketAviso"
        Me.frTicketAviso.Size = New System.Drawing.Size(186, 400)
        Me.frTicketAviso.TabIndex = 64
        Me.frTicketAviso.Visible = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button14.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button14.Location = New System.Drawing.Point(37, 302)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(116, 67)
        Me.Button14.TabIndex = 114
        Me.Button14.Text = "Aceptar"
        Me.Button14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label23.Location = New System.Drawing.Point(12, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(166, 151)
        Me.Label23.TabIndex = 111
        Me.Label23.Text = "Tenga en cuenta que en los talleres en Castellón (Velrera\Daltarel\etc.) no entrega" & _
    "mos vales-regalo pero podemos redimir su valor actual sumándolo o descontándolo " & _
    "en su compra."
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(1, 1)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(184, 32)
        Me.Label22.TabIndex = 112
        Me.Label22.Text = resources.GetString("Label22.Text")
        '
        'frPideVale
        '
        Me.frPideVale.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.frPideVale.Controls.Add(Me.frNoExisteVale)
        Me.frPideVale.Controls.Add(Me.lblFaltaNumero)
        Me.frPideVale.Controls.Add(Me.cmdAplicaVale)
        Me.frPideVale.Controls.Add(Me.cmdCancelaVale)
        Me.frPideVale.Controls.Add(Me.txtnumVale)
        Me.frPideVale.Controls.Add(Me.Label15)
        Me.frPideVale.Location = New System.Drawing.Point(170, 158)
        Me.frPideVale.Name = "frPideVale"
        Me.frPideVale.Size = New System.Drawing.Size(186, 400)
        Me.frPideVale.TabIndex = 63
        Me.frPideVale.Visible = False
        '
        'frNoExisteVale
        '
        Me.frNoExisteVale.Controls.Add(Me.Panel3)
        Me.frNoExisteVale.Controls.Add(Me.Label16)
        Me.frNoExisteVale.Location = New System.Drawing.Point(4, 47)
        Me.frNoExisteVale.Name = "frNoExisteVale"
        Me.frNoExisteVale.Size = New System.Drawing.Size(176, 231)
        Me.frNoExisteVale.TabIndex = 79
        Me.frNoExisteVale.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblFecha)
        Me.Panel3.Controls.Add(Me.lblCaducidad)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.lblEmpleado)
        Me.Panel3.Controls.Add(Me.lblFactura)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Location = New System.Drawing.Point(11, 111)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(153, 118)
        Me.Panel3.TabIndex = 91
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.Location = New System.Drawing.Point(39, 53)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(44, 14)
        Me.lblFecha.TabIndex = 85
        Me.lblFecha.Text = "LblNum"
        '
        'lblCaducidad
        '
        Me.lblCaducidad.AutoSize = True
        Me.lblCaducidad.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaducidad.Location = New System.Drawing.Point(39, 70)
        Me.lblCaducidad.Name = "lblCaducidad"
        Me.lblCaducidad.Size = New System.Drawing.Size(57, 14)
        Me.lblCaducidad.TabIndex = 86
        Me.lblCaducidad.Text = "LblFecha"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(11, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 14)
        Me.Label10.TabIndex = 82
        Me.Label10.Text = "Empleado:"
        '
        'lblEmpleado
        '
        Me.lblEmpleado.AutoSize = True
        Me.lblEmpleado.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpleado.Location = New System.Drawing.Point(104, 88)
        Me.lblEmpleado.Name = "lblEmpleado"
        Me.lblEmpleado.Size = New System.Drawing.Size(40, 14)
        Me.lblEmpleado.TabIndex = 81
        Me.lblEmpleado.Text = "Factura"
        '
        'lblFactura
        '
        Me.lblFactura.AutoSize = True
        Me.lblFactura.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFactura.Location = New System.Drawing.Point(39, 37)
        Me.lblFactura.Name = "lblFactura"
        Me.lblFactura.Size = New System.Drawing.Size(40, 14)
        Me.lblFactura.TabIndex = 84
        Me.lblFactura.Text = "Factura"
        Me.lblFactura.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 55)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 14)
        Me.Label17.TabIndex = 83
        Me.Label17.Text = "Número:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 14)
        Me.Label18.TabIndex = 78
        Me.Label18.Text = "Caducidad"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 39)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 14)
        Me.Label19.TabIndex = 80
        Me.Label19.Text = "Factura:"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(4, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(166, 66)
        Me.Label16.TabIndex = 77
        Me.Label16.Text = "EL NÚMERO DE VALE-COMIDA NO EXISTE. POR FAVOR, COMPRUEBE Y VUELVA A INTRODUCIR EL " & _
    "NÚMERO"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFaltaNumero
        '
        Me.lblFaltaNumero.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaltaNumero.Location = New System.Drawing.Point(7, 219)
        Me.lblFaltaNumero.Name = "lblFaltaNumero"
        Me.lblFaltaNumero.Size = New System.Drawing.Size(166, 66)
        Me.lblFaltaNumero.TabIndex = 80
        Me.lblFaltaNumero.Text = "***INDIQUE EL NÚMERO TARJETA"
        Me.lblFaltaNumero.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFaltaNumero.Visible = False
        '
        'cmdAplicaVale
        '
        Me.cmdAplicaVale.BackColor = System.Drawing.Color.White
        Me.cmdAplicaVale.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAplicaVale.Image = CType(resources.GetObject("cmdAplicaVale.Image"), System.Drawing.Image)
        Me.cmdAplicaVale.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAplicaVale.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdAplicaVale.Location = New System.Drawing.Point(104, 319)
        Me.cmdAplicaVale.Name = "cmdAplicaVale"
        Me.cmdAplicaVale.Size = New System.Drawing.Size(77, 68)
        Me.cmdAplicaVale.TabIndex = 76
        Me.cmdAplicaVale.Text = "SI"
        Me.cmdAplicaVale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAplicaVale.UseVisualStyleBackColor = False
        '
        'cmdCancelaVale
        '
        Me.cmdCancelaVale.BackColor = System.Drawing.Color.White
        Me.cmdCancelaVale.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelaVale.Image = CType(resources.GetObject("cmdCancelaVale.Image"), System.Drawing.Image)
        Me.cmdCancelaVale.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelaVale.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdCancelaVale.Location = New System.Drawing.Point(22, 319)
        Me.cmdCancelaVale.Name = "cmdCancelaVale"
        Me.cmdCancelaVale.Size = New System.Drawing.Size(77, 68)
        Me.cmdCancelaVale.TabIndex = 75
        Me.cmdCancelaVale.Text = "&Cancel"
        Me.cmdCancelaVale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancelaVale.UseVisualStyleBackColor = False
        '
        'txtnumVale
        '
        Me.txtnumVale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtnumVale.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnumVale.Location = New System.Drawing.Point(8, 179)
        Me.txtnumVale.Name = "txtnumVale"
        Me.txtnumVale.Size = New System.Drawing.Size(168, 19)
        Me.txtnumVale.TabIndex = 74
        Me.txtnumVale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(166, 66)
        Me.Label15.TabIndex = 73
        Me.Label15.Text = "NÚMERO TARJETA VALE-COMIDA"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frPagoMixto
        '
        Me.frPagoMixto.Controls.Add(Me.txtMixtoCambio)
        Me.frPagoMixto.Controls.Add(Me.Label14)
        Me.frPagoMixto.Controls.Add(Me.txtMixtoEfectivo)
        Me.frPagoMixto.Controls.Add(Me.Label12)
        Me.frPagoMixto.Controls.Add(Me.txtMixtoTarjeta)
        Me.frPagoMixto.Controls.Add(Me.Label13)
        Me.frPagoMixto.Location = New System.Drawing.Point(571, 535)
        Me.frPagoMixto.Name = "frPagoMixto"
        Me.frPagoMixto.Size = New System.Drawing.Size(70, 65)
        Me.frPagoMixto.TabIndex = 83
        Me.frPagoMixto.Visible = False
        '
        'txtMixtoCambio
        '
        Me.txtMixtoCambio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMixtoCambio.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMixtoCambio.Location = New System.Drawing.Point(9, 36)
        Me.txtMixtoCambio.Name = "txtMixtoCambio"
        Me.txtMixtoCambio.ReadOnly = True
        Me.txtMixtoCambio.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMixtoCambio.Size = New System.Drawing.Size(51, 19)
        Me.txtMixtoCambio.TabIndex = 148
        Me.txtMixtoCambio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label14.Location = New System.Drawing.Point(88, 39)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 14)
        Me.Label14.TabIndex = 147
        Me.Label14.Text = "Cambio:"
        '
        'txtMixtoEfectivo
        '
        Me.txtMixtoEfectivo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMixtoEfectivo.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMixtoEfectivo.Location = New System.Drawing.Point(9, 6)
        Me.txtMixtoEfectivo.Name = "txtMixtoEfectivo"
        Me.txtMixtoEfectivo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMixtoEfectivo.Size = New System.Drawing.Size(51, 19)
        Me.txtMixtoEfectivo.TabIndex = 146
        Me.txtMixtoEfectivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label12.Location = New System.Drawing.Point(88, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 14)
        Me.Label12.TabIndex = 145
        Me.Label12.Text = "Efectivo:"
        '
        'txtMixtoTarjeta
        '
        Me.txtMixtoTarjeta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMixtoTarjeta.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtMixtoTarjeta.Location = New System.Drawing.Point(9, 21)
        Me.txtMixtoTarjeta.Name = "txtMixtoTarjeta"
        Me.txtMixtoTarjeta.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMixtoTarjeta.Size = New System.Drawing.Size(51, 19)
        Me.txtMixtoTarjeta.TabIndex = 144
        Me.txtMixtoTarjeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label13.Location = New System.Drawing.Point(88, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 14)
        Me.Label13.TabIndex = 143
        Me.Label13.Text = "Tarjeta:"
        '
        'frObservacionesVenta
        '
        Me.frObservacionesVenta.Controls.Add(Me.txtObsVenta)
        Me.frObservacionesVenta.Controls.Add(Me.lblCaracteresObsVenta)
        Me.frObservacionesVenta.Controls.Add(Me.Label11)
        Me.frObservacionesVenta.Location = New System.Drawing.Point(395, 412)
        Me.frObservacionesVenta.Name = "frObservacionesVenta"
        Me.frObservacionesVenta.Size = New System.Drawing.Size(65, 48)
        Me.frObservacionesVenta.TabIndex = 90
        '
        'txtObsVenta
        '
        Me.txtObsVenta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtObsVenta.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObsVenta.Location = New System.Drawing.Point(12, 15)
        Me.txtObsVenta.MaxLength = 200
        Me.txtObsVenta.Multiline = True
        Me.txtObsVenta.Name = "txtObsVenta"
        Me.txtObsVenta.Size = New System.Drawing.Size(43, 17)
        Me.txtObsVenta.TabIndex = 14
        '
        'lblCaracteresObsVenta
        '
        Me.lblCaracteresObsVenta.AutoSize = True
        Me.lblCaracteresObsVenta.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaracteresObsVenta.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblCaracteresObsVenta.Location = New System.Drawing.Point(27, 35)
        Me.lblCaracteresObsVenta.Name = "lblCaracteresObsVenta"
        Me.lblCaracteresObsVenta.Size = New System.Drawing.Size(21, 14)
        Me.lblCaracteresObsVenta.TabIndex = 15
        Me.lblCaracteresObsVenta.Text = "000"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label11.Location = New System.Drawing.Point(12, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 14)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Obs.:"
        '
        'frAbonoInfo
        '
        Me.frAbonoInfo.Controls.Add(Me.Button13)
        Me.frAbonoInfo.Controls.Add(Me.cmdEntregarVale)
        Me.frAbonoInfo.Controls.Add(Me.Label4)
        Me.frAbonoInfo.Location = New System.Drawing.Point(93, 420)
        Me.frAbonoInfo.Name = "frAbonoInfo"
        Me.frAbonoInfo.Size = New System.Drawing.Size(96, 33)
        Me.frAbonoInfo.TabIndex = 82
        Me.frAbonoInfo.Visible = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button13.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button13.Location = New System.Drawing.Point(47, 3)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(60, 19)
        Me.Button13.TabIndex = 27
        Me.Button13.Text = "IMPRESORA"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button13.UseVisualStyleBackColor = False
        '
        'cmdEntregarVale
        '
        Me.cmdEntregarVale.BackColor = System.Drawing.Color.White
        Me.cmdEntregarVale.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEntregarVale.Image = CType(resources.GetObject("cmdEntregarVale.Image"), System.Drawing.Image)
        Me.cmdEntregarVale.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEntregarVale.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdEntregarVale.Location = New System.Drawing.Point(47, 2)
        Me.cmdEntregarVale.Name = "cmdEntregarVale"
        Me.cmdEntregarVale.Size = New System.Drawing.Size(60, 19)
        Me.cmdEntregarVale.TabIndex = 27
        Me.cmdEntregarVale.Text = "Entregar"
        Me.cmdEntregarVale.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEntregarVale.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label4.Location = New System.Drawing.Point(2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 27)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "BONO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk_Cajetin
        '
        Me.chk_Cajetin.AutoSize = True
        Me.chk_Cajetin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk_Cajetin.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Cajetin.Location = New System.Drawing.Point(210, 88)
        Me.chk_Cajetin.Name = "chk_Cajetin"
        Me.chk_Cajetin.Size = New System.Drawing.Size(11, 10)
        Me.chk_Cajetin.TabIndex = 10
        Me.chk_Cajetin.Text = " "
        Me.chk_Cajetin.UseVisualStyleBackColor = False
        '
        'chkImprimirTicket
        '
        Me.chkImprimirTicket.AutoSize = True
        Me.chkImprimirTicket.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkImprimirTicket.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkImprimirTicket.Location = New System.Drawing.Point(13, 86)
        Me.chkImprimirTicket.Name = "chkImprimirTicket"
        Me.chkImprimirTicket.Size = New System.Drawing.Size(11, 14)
        Me.chkImprimirTicket.TabIndex = 64
        Me.chkImprimirTicket.Text = " "
        Me.chkImprimirTicket.UseVisualStyleBackColor = False
        '
        'chkFactura
        '
        Me.chkFactura.AutoSize = True
        Me.chkFactura.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkFactura.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFactura.Location = New System.Drawing.Point(289, 111)
        Me.chkFactura.Name = "chkFactura"
        Me.chkFactura.Size = New System.Drawing.Size(11, 10)
        Me.chkFactura.TabIndex = 18
        Me.chkFactura.Text = " "
        Me.chkFactura.UseVisualStyleBackColor = False
        '
        'txtCambio
        '
        Me.txtCambio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCambio.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtCambio.Location = New System.Drawing.Point(394, 536)
        Me.txtCambio.MaxLength = 7
        Me.txtCambio.Name = "txtCambio"
        Me.txtCambio.ReadOnly = True
        Me.txtCambio.Size = New System.Drawing.Size(172, 19)
        Me.txtCambio.TabIndex = 16
        Me.txtCambio.Text = "0,00"
        Me.txtCambio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label3.Location = New System.Drawing.Point(399, 533)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 27)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "CAMBIO"
        '
        'txtEntrega
        '
        Me.txtEntrega.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntrega.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtEntrega.Location = New System.Drawing.Point(395, 467)
        Me.txtEntrega.MaxLength = 7
        Me.txtEntrega.Name = "txtEntrega"
        Me.txtEntrega.Size = New System.Drawing.Size(172, 19)
        Me.txtEntrega.TabIndex = 13
        Me.txtEntrega.Text = "0,00"
        Me.txtEntrega.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal
        '
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtTotal.Location = New System.Drawing.Point(91, 536)
        Me.txtTotal.MaxLength = 7
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtTotal.Size = New System.Drawing.Size(362, 35)
        Me.txtTotal.TabIndex = 79
        Me.txtTotal.Text = "0,00"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label1.Location = New System.Drawing.Point(88, 533)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(476, 27)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "TOTAL"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label9.Location = New System.Drawing.Point(388, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(56, 50)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "EURO"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label7.Location = New System.Drawing.Point(379, 446)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 14)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "ENTRADA"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label2.Location = New System.Drawing.Point(16, 434)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Cliente:"
        '
        'cmdapliVale
        '
        Me.cmdapliVale.BackColor = System.Drawing.Color.White
        Me.cmdapliVale.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdapliVale.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdapliVale.Image = CType(resources.GetObject("cmdapliVale.Image"), System.Drawing.Image)
        Me.cmdapliVale.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdapliVale.Location = New System.Drawing.Point(4, 91)
        Me.cmdapliVale.Name = "cmdapliVale"
        Me.cmdapliVale.Size = New System.Drawing.Size(46, 27)
        Me.cmdapliVale.TabIndex = 75
        Me.cmdapliVale.Text = "Vales"
        Me.cmdapliVale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdapliVale.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdapliVale.UseVisualStyleBackColor = False
        '
        'cmdPagoTarjetaRegalo
        '
        Me.cmdPagoTarjetaRegalo.BackColor = System.Drawing.Color.White
        Me.cmdPagoTarjetaRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPagoTarjetaRegalo.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPagoTarjetaRegalo.Image = CType(resources.GetObject("cmdPagoTarjetaRegalo.Image"), System.Drawing.Image)
        Me.cmdPagoTarjetaRegalo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdPagoTarjetaRegalo.Location = New System.Drawing.Point(4, 119)
        Me.cmdPagoTarjetaRegalo.Name = "cmdPagoTarjetaRegalo"
        Me.cmdPagoTarjetaRegalo.Size = New System.Drawing.Size(46, 27)
        Me.cmdPagoTarjetaRegalo.TabIndex = 78
        Me.cmdPagoTarjetaRegalo.Text = "Regalo"
        Me.cmdPagoTarjetaRegalo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdPagoTarjetaRegalo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdPagoTarjetaRegalo.UseVisualStyleBackColor = False
        '
        'lblInfoVale
        '
        Me.lblInfoVale.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoVale.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoVale.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblInfoVale.Location = New System.Drawing.Point(2, 1)
        Me.lblInfoVale.Name = "lblInfoVale"
        Me.lblInfoVale.Size = New System.Drawing.Size(53, 37)
        Me.lblInfoVale.TabIndex = 77
        Me.lblInfoVale.Text = "VALE: #####"
        Me.lblInfoVale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoVale.Visible = False
        '
        'lblInfoTarjetaRegalo
        '
        Me.lblInfoTarjetaRegalo.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTarjetaRegalo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoTarjetaRegalo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblInfoTarjetaRegalo.Location = New System.Drawing.Point(2, 123)
        Me.lblInfoTarjetaRegalo.Name = "lblInfoTarjetaRegalo"
        Me.lblInfoTarjetaRegalo.Size = New System.Drawing.Size(43, 23)
        Me.lblInfoTarjetaRegalo.TabIndex = 75
        Me.lblInfoTarjetaRegalo.Text = "100,00"
        Me.lblInfoTarjetaRegalo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoTarjetaRegalo.Visible = False
        '
        'frBoletaFactura
        '
        Me.frBoletaFactura.BackColor = System.Drawing.Color.White
        Me.frBoletaFactura.Controls.Add(Me.optFactura)
        Me.frBoletaFactura.Controls.Add(Me.optBoleta)
        Me.frBoletaFactura.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frBoletaFactura.Location = New System.Drawing.Point(448, 72)
        Me.frBoletaFactura.Name = "frBoletaFactura"
        Me.frBoletaFactura.Size = New System.Drawing.Size(172, 24)
        Me.frBoletaFactura.TabIndex = 47
        Me.frBoletaFactura.TabStop = False
        Me.frBoletaFactura.Text = "Boleta/Factura"
        Me.frBoletaFactura.Visible = False
        '
        'optFactura
        '
        Me.optFactura.AutoSize = True
        Me.optFactura.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFactura.Location = New System.Drawing.Point(88, 10)
        Me.optFactura.Name = "optFactura"
        Me.optFactura.Size = New System.Drawing.Size(54, 18)
        Me.optFactura.TabIndex = 5
        Me.optFactura.TabStop = True
        Me.optFactura.Text = "&Fact"
        Me.optFactura.UseVisualStyleBackColor = False
        '
        'optBoleta
        '
        Me.optBoleta.AutoSize = True
        Me.optBoleta.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBoleta.Location = New System.Drawing.Point(12, 10)
        Me.optBoleta.Name = "optBoleta"
        Me.optBoleta.Size = New System.Drawing.Size(76, 18)
        Me.optBoleta.TabIndex = 4
        Me.optBoleta.TabStop = True
        Me.optBoleta.Text = "&Ticket"
        Me.optBoleta.UseVisualStyleBackColor = False
        '
        'chkFacturaA5
        '
        Me.chkFacturaA5.AutoSize = True
        Me.chkFacturaA5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkFacturaA5.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFacturaA5.Location = New System.Drawing.Point(202, 111)
        Me.chkFacturaA5.Name = "chkFacturaA5"
        Me.chkFacturaA5.Size = New System.Drawing.Size(11, 10)
        Me.chkFacturaA5.TabIndex = 73
        Me.chkFacturaA5.Text = " "
        Me.chkFacturaA5.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(293, 65)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(11, 14)
        Me.CheckBox1.TabIndex = 42
        Me.CheckBox1.Text = " "
        Me.CheckBox1.UseVisualStyleBackColor = False
        Me.CheckBox1.Visible = False
        '
        'lb_descripcionnum
        '
        Me.lb_descripcionnum.AutoSize = True
        Me.lb_descripcionnum.BackColor = System.Drawing.Color.Transparent
        Me.lb_descripcionnum.Location = New System.Drawing.Point(303, 66)
        Me.lb_descripcionnum.Name = "lb_descripcionnum"
        Me.lb_descripcionnum.Size = New System.Drawing.Size(62, 13)
        Me.lb_descripcionnum.TabIndex = 43
        Me.lb_descripcionnum.Text = "NUMERADOR"
        Me.lb_descripcionnum.Visible = False
        '
        'chkTicketEmail
        '
        Me.chkTicketEmail.AutoSize = True
        Me.chkTicketEmail.BackColor = System.Drawing.Color.Transparent
        Me.chkTicketEmail.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTicketEmail.Location = New System.Drawing.Point(166, 63)
        Me.chkTicketEmail.Name = "chkTicketEmail"
        Me.chkTicketEmail.Size = New System.Drawing.Size(274, 18)
        Me.chkTicketEmail.TabIndex = 65
        Me.chkTicketEmail.Tag = ""
        Me.chkTicketEmail.Text = "por mail (si facturación electrónica envíar a proveedor)"
        Me.chkTicketEmail.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(394, 621)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 45)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 38
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = ""
        '
        'lblDisponibles
        '
        Me.lblDisponibles.BackColor = System.Drawing.Color.White
        Me.lblDisponibles.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisponibles.ForeColor = System.Drawing.Color.Black
        Me.lblDisponibles.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblDisponibles.Location = New System.Drawing.Point(209, 0)
        Me.lblDisponibles.Name = "lblDisponibles"
        Me.lblDisponibles.Size = New System.Drawing.Size(148, 16)
        Me.lblDisponibles.TabIndex = 74
        Me.lblDisponibles.Text = "Vales disponibles a las "
        Me.lblDisponibles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label20.Location = New System.Drawing.Point(91, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(105, 0)
        Me.Label20.TabIndex = 73
        Me.Label20.Text = "Tarjetas disponibles a las "
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomCliente.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblNomCliente.Location = New System.Drawing.Point(82, 434)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(375, 18)
        Me.lblNomCliente.TabIndex = 7
        Me.lblNomCliente.Text = "nombre del cliente"
        Me.lblNomCliente.Visible = False
        '
        'chkFactura10
        '
        Me.chkFactura10.AutoSize = True
        Me.chkFactura10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkFactura10.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFactura10.Location = New System.Drawing.Point(289, 74)
        Me.chkFactura10.Name = "chkFactura10"
        Me.chkFactura10.Size = New System.Drawing.Size(11, 10)
        Me.chkFactura10.TabIndex = 17
        Me.chkFactura10.Text = " "
        Me.chkFactura10.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(394, 681)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(60, 67)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 68
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = ""
        '
        'cmdTerminarVenta
        '
        Me.cmdTerminarVenta.BackColor = System.Drawing.Color.White
        Me.cmdTerminarVenta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTerminarVenta.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTerminarVenta.Image = CType(resources.GetObject("cmdTerminarVenta.Image"), System.Drawing.Image)
        Me.cmdTerminarVenta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTerminarVenta.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdTerminarVenta.Location = New System.Drawing.Point(87, 741)
        Me.cmdTerminarVenta.Name = "cmdTerminarVenta"
        Me.cmdTerminarVenta.Size = New System.Drawing.Size(235, 72)
        Me.cmdTerminarVenta.TabIndex = 25
        Me.cmdTerminarVenta.Text = "Cobrar"
        Me.cmdTerminarVenta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdTerminarVenta.UseVisualStyleBackColor = False
        Me.cmdTerminarVenta.Visible = False
        '
        'cmdSalirCobrar
        '
        Me.cmdSalirCobrar.BackColor = System.Drawing.Color.White
        Me.cmdSalirCobrar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalirCobrar.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalirCobrar.Image = CType(resources.GetObject("cmdSalirCobrar.Image"), System.Drawing.Image)
        Me.cmdSalirCobrar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalirCobrar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdSalirCobrar.Location = New System.Drawing.Point(87, 665)
        Me.cmdSalirCobrar.Name = "cmdSalirCobrar"
        Me.cmdSalirCobrar.Size = New System.Drawing.Size(235, 70)
        Me.cmdSalirCobrar.TabIndex = 15
        Me.cmdSalirCobrar.Text = "Salir"
        Me.cmdSalirCobrar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSalirCobrar.UseVisualStyleBackColor = False
        '
        'frFormasPago
        '
        Me.frFormasPago.Controls.Add(Me.panelFormasPago)
        Me.frFormasPago.Controls.Add(Me.Label8)
        Me.frFormasPago.Controls.Add(Me.lblNomFPago)
        Me.frFormasPago.Location = New System.Drawing.Point(192, 354)
        Me.frFormasPago.Name = "frFormasPago"
        Me.frFormasPago.Size = New System.Drawing.Size(359, 48)
        Me.frFormasPago.TabIndex = 11
        Me.frFormasPago.Tag = "8"
        '
        'panelFormasPago
        '
        Me.panelFormasPago.BackColor = System.Drawing.SystemColors.Control
        Me.panelFormasPago.ColorActivado = True
        Me.panelFormasPago.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.panelFormasPago.ColorVisible = True
        Me.panelFormasPago.FlechaDerVisible = True
        Me.panelFormasPago.FlechaIzqVisible = True
        Me.panelFormasPago.Location = New System.Drawing.Point(0, 0)
        Me.panelFormasPago.MovimientoActivado = True
        Me.panelFormasPago.MovimientoVisible = True
        Me.panelFormasPago.Name = "panelFormasPago"
        Me.panelFormasPago.NumColumnasPanelInterno = 0
        Me.panelFormasPago.NumFilasPanelInterno = 0
        Me.panelFormasPago.Size = New System.Drawing.Size(359, 48)
        Me.panelFormasPago.TabIndex = 93
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label8.Location = New System.Drawing.Point(0, -1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 14)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "forma de pago:"
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblNomFPago.Location = New System.Drawing.Point(367, -17)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNomFPago.Size = New System.Drawing.Size(96, 60)
        Me.lblNomFPago.TabIndex = 31
        Me.lblNomFPago.Tag = "8"
        Me.lblNomFPago.Text = "EFECTIVO"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button12.Location = New System.Drawing.Point(361, 347)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(65, 65)
        Me.Button12.TabIndex = 10
        Me.Button12.Tag = "7"
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button9.Location = New System.Drawing.Point(219, 223)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(65, 65)
        Me.Button9.TabIndex = 7
        Me.Button9.Tag = "1"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button10.Location = New System.Drawing.Point(290, 223)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(65, 65)
        Me.Button10.TabIndex = 8
        Me.Button10.Tag = "2"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button11.Location = New System.Drawing.Point(361, 223)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(65, 65)
        Me.Button11.TabIndex = 9
        Me.Button11.Tag = "3"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button6.Location = New System.Drawing.Point(219, 285)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(65, 65)
        Me.Button6.TabIndex = 4
        Me.Button6.Tag = "4"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button7.Location = New System.Drawing.Point(290, 285)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(65, 65)
        Me.Button7.TabIndex = 5
        Me.Button7.Tag = "5"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button8.Location = New System.Drawing.Point(361, 285)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(65, 65)
        Me.Button8.TabIndex = 6
        Me.Button8.Tag = "6"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button5.Location = New System.Drawing.Point(290, 417)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(65, 100)
        Me.Button5.TabIndex = 17
        Me.Button5.Tag = "SUP"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button4.Location = New System.Drawing.Point(361, 417)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(65, 25)
        Me.Button4.TabIndex = 18
        Me.Button4.Tag = "<---"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button3.Location = New System.Drawing.Point(361, 448)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(65, 69)
        Me.Button3.TabIndex = 16
        Me.Button3.Tag = "."
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button1.Location = New System.Drawing.Point(219, 347)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 70)
        Me.Button1.TabIndex = 0
        Me.Button1.Tag = "TK"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Button2.Location = New System.Drawing.Point(290, 347)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(65, 70)
        Me.Button2.TabIndex = 14
        Me.Button2.Tag = "8"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(356, 521)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(2, 58)
        Me.fr_SeparacionH2.TabIndex = 51
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(219, 641)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(207, 3)
        Me.fr_SeparacionH1.TabIndex = 50
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionV.Location = New System.Drawing.Point(347, 480)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(53, 3)
        Me.fr_SeparacionV.TabIndex = 48
        '
        'cmbRepDom
        '
        Me.cmbRepDom.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRepDom.FormattingEnabled = True
        Me.cmbRepDom.Location = New System.Drawing.Point(193, 403)
        Me.cmbRepDom.Name = "cmbRepDom"
        Me.cmbRepDom.Size = New System.Drawing.Size(285, 21)
        Me.cmbRepDom.TabIndex = 76
        Me.cmbRepDom.Visible = False
        '
        'frEnviandoTicketBai
        '
        Me.frEnviandoTicketBai.Controls.Add(Me.ProgressBar1)
        Me.frEnviandoTicketBai.Controls.Add(Me.Label21)
        Me.frEnviandoTicketBai.Location = New System.Drawing.Point(499, 47)
        Me.frEnviandoTicketBai.Name = "frEnviandoTicketBai"
        Me.frEnviandoTicketBai.Size = New System.Drawing.Size(104, 52)
        Me.frEnviandoTicketBai.TabIndex = 77
        Me.frEnviandoTicketBai.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 34)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 15)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 62
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label21.Location = New System.Drawing.Point(2, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(101, 14)
        Me.Label21.TabIndex = 61
        Me.Label21.Text = "Enviando TicketBai"
        '
        'tmrFormasPago
        '
        Me.tmrFormasPago.Interval = 3000
        '
        'tmrParpadeoTerminarVenta
        '
        Me.tmrParpadeoTerminarVenta.Interval = 1000
        '
        'cmdBonoDenda
        '
        Me.cmdBonoDenda.BackColor = System.Drawing.Color.White
        Me.cmdBonoDenda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBonoDenda.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBonoDenda.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBonoDenda.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdBonoDenda.Location = New System.Drawing.Point(15, 594)
        Me.cmdBonoDenda.Name = "cmdBonoDenda"
        Me.cmdBonoDenda.Size = New System.Drawing.Size(78, 48)
        Me.cmdBonoDenda.TabIndex = 95
        Me.cmdBonoDenda.Text = "Bono Denda"
        Me.cmdBonoDenda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBonoDenda.UseVisualStyleBackColor = False
        Me.cmdBonoDenda.Visible = False
        '
        'frmCobrar_Estetica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCobrar_Estetica"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCobrar_Estetica"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frInfoDinDep.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SeparacionV2.ResumeLayout(False)
        Me.SeparacionV2.PerformLayout()
        Me.frTicketAviso.ResumeLayout(False)
        Me.frPideVale.ResumeLayout(False)
        Me.frPideVale.PerformLayout()
        Me.frNoExisteVale.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.frPagoMixto.ResumeLayout(False)
        Me.frPagoMixto.PerformLayout()
        Me.frObservacionesVenta.ResumeLayout(False)
        Me.frObservacionesVenta.PerformLayout()
        Me.frAbonoInfo.ResumeLayout(False)
        Me.frBoletaFactura.ResumeLayout(False)
        Me.frBoletaFactura.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frFormasPago.ResumeLayout(False)
        Me.frFormasPago.PerformLayout()
        Me.frEnviandoTicketBai.ResumeLayout(False)
        Me.frEnviandoTicketBai.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
