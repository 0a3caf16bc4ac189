Partial Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_VenderBono))
        Me.tmrResalto = New System.Windows.Forms.Timer(Me._components)
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblInfoTarjetaRegalo = New System.Windows.Forms.Label()
        Me.frInfoDeuda = New System.Windows.Forms.Panel()
        Me.cmdCancelarDeuda = New System.Windows.Forms.Button()
        Me.cmdAceptarDeuda = New System.Windows.Forms.Button()
        Me.lblInfoDeuda = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblDeudaCliente = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frInfoMod1 = New System.Windows.Forms.Panel()
        Me.frBonoDeuda = New System.Windows.Forms.Panel()
        Me.cmdClientesConDeuda = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNumFactura = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.lblNomEmpleado = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.frPagoMixto = New System.Windows.Forms.Panel()
        Me.txtMixtoCambio = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMixtoEfectivo = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMixtoTarjeta = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCambio = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEntrega = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.frEnviandoTicketBai = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkCajetin = New System.Windows.Forms.CheckBox()
        Me.chkImprimir = New System.Windows.Forms.CheckBox()
        Me.chk_Factura = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.panelFormasPago = New PanelTactil.PanelTactil()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdPagoValeDescuento = New System.Windows.Forms.Button()
        Me.cmdPagoTarjetaRegalo = New System.Windows.Forms.Button()
        Me.ch_Normativa = New System.Windows.Forms.CheckBox()
        Me.chImpReport = New System.Windows.Forms.CheckBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPrecio = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpFechaHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFecha = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNumSesiones = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtServicio = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdAceptarCambios = New System.Windows.Forms.Button()
        Me.cmdDeuda = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdAyudaHtml = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo2 = New System.Windows.Forms.Label()
        Me.frEmpleados = New System.Windows.Forms.Panel()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.cmdSalirEmpleados = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblInfoValeDescuento = New System.Windows.Forms.Label()
        Me.frHijo.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.frInfoDeuda.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frInfoMod1.SuspendLayout()
        Me.frBonoDeuda.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.frPagoMixto.SuspendLayout()
        Me.frEnviandoTicketBai.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.frEmpleados.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrResalto
        '
        Me.tmrResalto.Interval = 750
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
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.frHijo.Controls.Add(Me.Panel5)
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        resources.ApplyResources(Me.frHijo, "frHijo")
        Me.frHijo.Name = "frHijo"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Panel5.Controls.Add(Me.lblInfoValeDescuento)
        Me.Panel5.Controls.Add(Me.lblInfoTarjetaRegalo)
        Me.Panel5.Controls.Add(Me.frInfoDeuda)
        Me.Panel5.Controls.Add(Me.Button12)
        Me.Panel5.Controls.Add(Me.Button9)
        Me.Panel5.Controls.Add(Me.Button10)
        Me.Panel5.Controls.Add(Me.Button11)
        Me.Panel5.Controls.Add(Me.Button6)
        Me.Panel5.Controls.Add(Me.Button7)
        Me.Panel5.Controls.Add(Me.Button8)
        Me.Panel5.Controls.Add(Me.Button5)
        Me.Panel5.Controls.Add(Me.Button4)
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.Button2)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'lblInfoTarjetaRegalo
        '
        resources.ApplyResources(Me.lblInfoTarjetaRegalo, "lblInfoTarjetaRegalo")
        Me.lblInfoTarjetaRegalo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoTarjetaRegalo.Name = "lblInfoTarjetaRegalo"
        '
        'frInfoDeuda
        '
        Me.frInfoDeuda.Controls.Add(Me.cmdCancelarDeuda)
        Me.frInfoDeuda.Controls.Add(Me.cmdAceptarDeuda)
        Me.frInfoDeuda.Controls.Add(Me.lblInfoDeuda)
        Me.frInfoDeuda.Controls.Add(Me.Label16)
        Me.frInfoDeuda.Controls.Add(Me.Panel6)
        resources.ApplyResources(Me.frInfoDeuda, "frInfoDeuda")
        Me.frInfoDeuda.Name = "frInfoDeuda"
        '
        'cmdCancelarDeuda
        '
        Me.cmdCancelarDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(39, Byte), Integer), CType(CType(45, Byte), Integer))
        resources.ApplyResources(Me.cmdCancelarDeuda, "cmdCancelarDeuda")
        Me.cmdCancelarDeuda.Name = "cmdCancelarDeuda"
        Me.cmdCancelarDeuda.UseVisualStyleBackColor = False
        '
        'cmdAceptarDeuda
        '
        Me.cmdAceptarDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        resources.ApplyResources(Me.cmdAceptarDeuda, "cmdAceptarDeuda")
        Me.cmdAceptarDeuda.Name = "cmdAceptarDeuda"
        Me.cmdAceptarDeuda.UseVisualStyleBackColor = False
        '
        'lblInfoDeuda
        '
        resources.ApplyResources(Me.lblInfoDeuda, "lblInfoDeuda")
        Me.lblInfoDeuda.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoDeuda.Name = "lblInfoDeuda"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label16.Name = "Label16"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Silver
        Me.Panel6.Controls.Add(Me.lblDeudaCliente)
        Me.Panel6.Controls.Add(Me.Label15)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'lblDeudaCliente
        '
        Me.lblDeudaCliente.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lblDeudaCliente, "lblDeudaCliente")
        Me.lblDeudaCliente.Name = "lblDeudaCliente"
        Me.lblDeudaCliente.ReadOnly = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.Name = "Button12"
        Me.Button12.Tag = "Circulo"
        Me.Button12.UseVisualStyleBackColor = false
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.Tag = "MasMas"
        Me.Button9.UseVisualStyleBackColor = false
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.Tag = "Rojo"
        Me.Button10.UseVisualStyleBackColor = false
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.Name = "Button11"
        Me.Button11.Tag = "Menos"
        Me.Button11.UseVisualStyleBackColor = false
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.Tag = "CalleHilo3"
        Me.Button6.UseVisualStyleBackColor = false
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.Tag = "Paralela"
        Me.Button7.UseVisualStyleBackColor = false
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.Button8.Tag = "LineaPto"
        Me.Button8.UseVisualStyleBackColor = false
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.Tag = "Espiral"
        Me.Button5.UseVisualStyleBackColor = false
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.Tag = "Cuadro"
        Me.Button4.UseVisualStyleBackColor = false
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.Tag = "Triangulo"
        Me.Button3.UseVisualStyleBackColor = false
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.Tag = "CalleHilo2"
        Me.Button1.UseVisualStyleBackColor = false
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.Tag = "Circulo2"
        Me.Button2.UseVisualStyleBackColor = false
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.frInfoMod1)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.txtCliente)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtServicio)
        Me.Panel1.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'frInfoMod1
        '
        Me.frInfoMod1.Controls.Add(Me.frBonoDeuda)
        Me.frInfoMod1.Controls.Add(Me.txtNumFactura)
        Me.frInfoMod1.Controls.Add(Me.Label18)
        Me.frInfoMod1.Controls.Add(Me.Button13)
        Me.frInfoMod1.Controls.Add(Me.lblNomEmpleado)
        Me.frInfoMod1.Controls.Add(Me.Label17)
        resources.ApplyResources(Me.frInfoMod1, "frInfoMod1")
        Me.frInfoMod1.Name = "frInfoMod1"
        '
        'frBonoDeuda
        '
        Me.frBonoDeuda.Controls.Add(Me.cmdClientesConDeuda)
        Me.frBonoDeuda.Controls.Add(Me.Label20)
        Me.frBonoDeuda.Controls.Add(Me.Label19)
        resources.ApplyResources(Me.frBonoDeuda, "frBonoDeuda")
        Me.frBonoDeuda.Name = "frBonoDeuda"
        '
        'cmdClientesConDeuda
        '
        Me.cmdClientesConDeuda.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdClientesConDeuda, "cmdClientesConDeuda")
        Me.cmdClientesConDeuda.Name = "cmdClientesConDeuda"
        Me.cmdClientesConDeuda.UseVisualStyleBackColor = false
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtNumFactura
        '
        Me.txtNumFactura.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtNumFactura, "txtNumFactura")
        Me.txtNumFactura.Name = "txtNumFactura"
        Me.txtNumFactura.ReadOnly = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button13, "Button13")
        Me.Button13.Name = "Button13"
        Me.Button13.UseVisualStyleBackColor = false
        '
        'lblNomEmpleado
        '
        resources.ApplyResources(Me.lblNomEmpleado, "lblNomEmpleado")
        Me.lblNomEmpleado.Name = "lblNomEmpleado"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.frPagoMixto)
        Me.Panel4.Controls.Add(Me.txtCambio)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.txtEntrega)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.frEnviandoTicketBai)
        Me.Panel4.Controls.Add(Me.chkCajetin)
        Me.Panel4.Controls.Add(Me.chkImprimir)
        Me.Panel4.Controls.Add(Me.chk_Factura)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'frPagoMixto
        '
        Me.frPagoMixto.Controls.Add(Me.txtMixtoCambio)
        Me.frPagoMixto.Controls.Add(Me.Label14)
        Me.frPagoMixto.Controls.Add(Me.txtMixtoEfectivo)
        Me.frPagoMixto.Controls.Add(Me.Label12)
        Me.frPagoMixto.Controls.Add(Me.txtMixtoTarjeta)
        Me.frPagoMixto.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.frPagoMixto, "frPagoMixto")
        Me.frPagoMixto.Name = "frPagoMixto"
        '
        'txtMixtoCambio
        '
        Me.txtMixtoCambio.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtMixtoCambio, "txtMixtoCambio")
        Me.txtMixtoCambio.Name = "txtMixtoCambio"
        Me.txtMixtoCambio.ReadOnly = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtMixtoEfectivo
        '
        Me.txtMixtoEfectivo.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtMixtoEfectivo, "txtMixtoEfectivo")
        Me.txtMixtoEfectivo.Name = "txtMixtoEfectivo"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtMixtoTarjeta
        '
        Me.txtMixtoTarjeta.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtMixtoTarjeta, "txtMixtoTarjeta")
        Me.txtMixtoTarjeta.Name = "txtMixtoTarjeta"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtCambio
        '
        Me.txtCambio.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtCambio, "txtCambio")
        Me.txtCambio.Name = "txtCambio"
        Me.txtCambio.ReadOnly = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtEntrega
        '
        Me.txtEntrega.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtEntrega, "txtEntrega")
        Me.txtEntrega.Name = "txtEntrega"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'frEnviandoTicketBai
        '
        Me.frEnviandoTicketBai.Controls.Add(Me.ProgressBar1)
        Me.frEnviandoTicketBai.Controls.Add(Me.Label21)
        resources.ApplyResources(Me.frEnviandoTicketBai, "frEnviandoTicketBai")
        Me.frEnviandoTicketBai.Name = "frEnviandoTicketBai"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'chkCajetin
        '
        resources.ApplyResources(Me.chkCajetin, "chkCajetin")
        Me.chkCajetin.Name = "chkCajetin"
        Me.chkCajetin.UseVisualStyleBackColor = false
        '
        'chkImprimir
        '
        resources.ApplyResources(Me.chkImprimir, "chkImprimir")
        Me.chkImprimir.Name = "chkImprimir"
        Me.chkImprimir.UseVisualStyleBackColor = false
        '
        'chk_Factura
        '
        resources.ApplyResources(Me.chk_Factura, "chk_Factura")
        Me.chk_Factura.Name = "chk_Factura"
        Me.chk_Factura.UseVisualStyleBackColor = false
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblNomFPago)
        Me.Panel3.Controls.Add(Me.panelFormasPago)
        Me.Panel3.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'lblNomFPago
        '
        resources.ApplyResources(Me.lblNomFPago, "lblNomFPago")
        Me.lblNomFPago.Name = "lblNomFPago"
        '
        'panelFormasPago
        '
        Me.panelFormasPago.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelFormasPago.ColorActivado = true
        Me.panelFormasPago.ColorFondoPanel = System.Drawing.Color.WhiteSmoke
        Me.panelFormasPago.ColorVisible = true
        Me.panelFormasPago.FlechaDerVisible = true
        Me.panelFormasPago.FlechaIzqVisible = true
        resources.ApplyResources(Me.panelFormasPago, "panelFormasPago")
        Me.panelFormasPago.MovimientoActivado = true
        Me.panelFormasPago.MovimientoVisible = false
        Me.panelFormasPago.Name = "panelFormasPago"
        Me.panelFormasPago.NumColumnasPanelInterno = 1
        Me.panelFormasPago.NumFilasPanelInterno = 4
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdPagoValeDescuento)
        Me.Panel2.Controls.Add(Me.cmdPagoTarjetaRegalo)
        Me.Panel2.Controls.Add(Me.ch_Normativa)
        Me.Panel2.Controls.Add(Me.chImpReport)
        Me.Panel2.Controls.Add(Me.txtDesc)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.txtPrecio)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.dtpFechaHasta)
        Me.Panel2.Controls.Add(Me.dtpFechaDesde)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtFecha)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtNumSesiones)
        Me.Panel2.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'cmdPagoValeDescuento
        '
        Me.cmdPagoValeDescuento.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdPagoValeDescuento, "cmdPagoValeDescuento")
        Me.cmdPagoValeDescuento.Name = "cmdPagoValeDescuento"
        Me.cmdPagoValeDescuento.UseVisualStyleBackColor = false
        '
        'cmdPagoTarjetaRegalo
        '
        Me.cmdPagoTarjetaRegalo.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdPagoTarjetaRegalo, "cmdPagoTarjetaRegalo")
        Me.cmdPagoTarjetaRegalo.Name = "cmdPagoTarjetaRegalo"
        Me.cmdPagoTarjetaRegalo.UseVisualStyleBackColor = false
        '
        'ch_Normativa
        '
        resources.ApplyResources(Me.ch_Normativa, "ch_Normativa")
        Me.ch_Normativa.Name = "ch_Normativa"
        Me.ch_Normativa.UseVisualStyleBackColor = false
        '
        'chImpReport
        '
        resources.ApplyResources(Me.chImpReport, "chImpReport")
        Me.chImpReport.Name = "chImpReport"
        Me.chImpReport.UseVisualStyleBackColor = false
        '
        'txtDesc
        '
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtDesc, "txtDesc")
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Tag = "Circulo2"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtPrecio
        '
        Me.txtPrecio.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtPrecio, "txtPrecio")
        Me.txtPrecio.Name = "txtPrecio"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'dtpFechaHasta
        '
        resources.ApplyResources(Me.dtpFechaHasta, "dtpFechaHasta")
        Me.dtpFechaHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaHasta.Name = "dtpFechaHasta"
        '
        'dtpFechaDesde
        '
        resources.ApplyResources(Me.dtpFechaDesde, "dtpFechaDesde")
        Me.dtpFechaDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaDesde.Name = "dtpFechaDesde"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtFecha
        '
        Me.txtFecha.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtFecha, "txtFecha")
        Me.txtFecha.Name = "txtFecha"
        Me.txtFecha.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtNumSesiones
        '
        Me.txtNumSesiones.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtNumSesiones, "txtNumSesiones")
        Me.txtNumSesiones.Name = "txtNumSesiones"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtCliente
        '
        Me.txtCliente.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtCliente, "txtCliente")
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.ReadOnly = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtServicio
        '
        Me.txtServicio.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.txtServicio, "txtServicio")
        Me.txtServicio.Name = "txtServicio"
        Me.txtServicio.ReadOnly = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH1, "fr_SeparacionH1")
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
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
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.cmdAceptarCambios)
        Me.fr_botones.Controls.Add(Me.cmdDeuda)
        Me.fr_botones.Controls.Add(Me.cmdAceptar)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdAyudaHtml)
        resources.ApplyResources(Me.fr_botones, "fr_botones")
        Me.fr_botones.Name = "fr_botones"
        '
        'cmdAceptarCambios
        '
        Me.cmdAceptarCambios.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.cmdAceptarCambios, "cmdAceptarCambios")
        Me.cmdAceptarCambios.Name = "cmdAceptarCambios"
        Me.cmdAceptarCambios.UseVisualStyleBackColor = False
        '
        'cmdDeuda
        '
        Me.cmdDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.cmdDeuda, "cmdDeuda")
        Me.cmdDeuda.Name = "cmdDeuda"
        Me.cmdDeuda.UseVisualStyleBackColor = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.cmdAceptar, "cmdAceptar")
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.cmd_Ayuda, "cmd_Ayuda")
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.cmd_Salir, "cmd_Salir")
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdAyudaHtml
        '
        Me.cmdAyudaHtml.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.cmdAyudaHtml, "cmdAyudaHtml")
        Me.cmdAyudaHtml.Name = "cmdAyudaHtml"
        Me.cmdAyudaHtml.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, "ImagenTitulo")
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(166, Byte), Integer))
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
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.fr_Zoom3, "fr_Zoom3")
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.fr_Zoom2, "fr_Zoom2")
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.fr_Zoom1, "fr_Zoom1")
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.lblTitulo2)
        Me.fr_cabecera.Controls.Add(Me.frEmpleados)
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
        resources.ApplyResources(Me.fr_cabecera, "fr_cabecera")
        Me.fr_cabecera.Name = "fr_cabecera"
        '
        'lblTitulo2
        '
        resources.ApplyResources(Me.lblTitulo2, "lblTitulo2")
        Me.lblTitulo2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo2.Name = "lblTitulo2"
        '
        'frEmpleados
        '
        Me.frEmpleados.BackColor = System.Drawing.Color.Silver
        Me.frEmpleados.Controls.Add(Me.panelEmpleados)
        Me.frEmpleados.Controls.Add(Me.cmdSalirEmpleados)
        Me.frEmpleados.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.frEmpleados, "frEmpleados")
        Me.frEmpleados.Name = "frEmpleados"
        '
        'panelEmpleados
        '
        Me.panelEmpleados.BackColor = System.Drawing.Color.Silver
        Me.panelEmpleados.ColorActivado = true
        Me.panelEmpleados.ColorFondoPanel = System.Drawing.Color.Silver
        Me.panelEmpleados.ColorVisible = true
        Me.panelEmpleados.FlechaDerVisible = true
        Me.panelEmpleados.FlechaIzqVisible = true
        resources.ApplyResources(Me.panelEmpleados, "panelEmpleados")
        Me.panelEmpleados.MovimientoActivado = true
        Me.panelEmpleados.MovimientoVisible = false
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = 1
        Me.panelEmpleados.NumFilasPanelInterno = 4
        '
        'cmdSalirEmpleados
        '
        Me.cmdSalirEmpleados.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.cmdSalirEmpleados, "cmdSalirEmpleados")
        Me.cmdSalirEmpleados.Name = "cmdSalirEmpleados"
        Me.cmdSalirEmpleados.UseVisualStyleBackColor = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Name = "Label9"
        '
        'lblInfoValeDescuento
        '
        resources.ApplyResources(Me.lblInfoValeDescuento, "lblInfoValeDescuento")
        Me.lblInfoValeDescuento.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoValeDescuento.Name = "lblInfoValeDescuento"
        '
        'frm_VenderBono
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frm_VenderBono"
        Me.frHijo.ResumeLayout(false)
        Me.Panel5.ResumeLayout(false)
        Me.frInfoDeuda.ResumeLayout(false)
        Me.Panel6.ResumeLayout(false)
        Me.Panel6.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.frInfoMod1.ResumeLayout(false)
        Me.frInfoMod1.PerformLayout
        Me.frBonoDeuda.ResumeLayout(false)
        Me.Panel4.ResumeLayout(false)
        Me.Panel4.PerformLayout
        Me.frPagoMixto.ResumeLayout(false)
        Me.frPagoMixto.PerformLayout
        Me.frEnviandoTicketBai.ResumeLayout(false)
        Me.frEnviandoTicketBai.PerformLayout
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        CType(Me.Bandera,System.ComponentModel.ISupportInitialize).EndInit
        Me.fr_botones.ResumeLayout(false)
        Me.Frame4.ResumeLayout(false)
        Me.fr_cabecera.ResumeLayout(false)
        Me.fr_cabecera.PerformLayout
        Me.frEmpleados.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

End Class
