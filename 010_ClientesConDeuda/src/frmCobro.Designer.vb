Partial Class frmCobro
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCobro))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.lblInfoDinDepsito = New System.Windows.Forms.Label()
        Me.cmdPagoDinDeposito = New System.Windows.Forms.Button()
        Me.lblInfoTarjetaRegalo = New System.Windows.Forms.Label()
        Me.cmdPagoTarjetaRegalo = New System.Windows.Forms.Button()
        Me.chkCajetin = New System.Windows.Forms.CheckBox()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.chkImprimir = New System.Windows.Forms.CheckBox()
        Me.cmdTerminarVenta = New System.Windows.Forms.Button()
        Me.frEmpleados = New System.Windows.Forms.Panel()
        Me.PanelEmpleados = New PanelTactil.PanelTactil()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNomEmpleado = New System.Windows.Forms.Label()
        Me.frEntrega = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frPagoMixto = New System.Windows.Forms.Panel()
        Me.txtMixtoCambio = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMixtoEfectivo = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMixtoTarjeta = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCambio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEntrega = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frFormasPago = New System.Windows.Forms.Panel()
        Me.panelFormasPago = New PanelTactil.PanelTactil()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me._components)
        Me.frCabecera.SuspendLayout()
        Me.frEmpleados.SuspendLayout()
        Me.frEntrega.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frPagoMixto.SuspendLayout()
        Me.frFormasPago.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.Controls.Add(Me.lblInfoDinDepsito)
        Me.frCabecera.Controls.Add(Me.cmdPagoDinDeposito)
        Me.frCabecera.Controls.Add(Me.lblInfoTarjetaRegalo)
        Me.frCabecera.Controls.Add(Me.cmdPagoTarjetaRegalo)
        Me.frCabecera.Controls.Add(Me.chkCajetin)
        Me.frCabecera.Controls.Add(Me.cmd_Salir)
        Me.frCabecera.Controls.Add(Me.chkImprimir)
        Me.frCabecera.Controls.Add(Me.cmdTerminarVenta)
        Me.frCabecera.Controls.Add(Me.frEmpleados)
        Me.frCabecera.Controls.Add(Me.frEntrega)
        Me.frCabecera.Controls.Add(Me.frFormasPago)
        Me.frCabecera.Controls.Add(Me.lblNomCliente)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(1370, 530)
        Me.frCabecera.TabIndex = 64
        '
        'lblInfoDinDepsito
        '
        Me.lblInfoDinDepsito.Font = New System.Drawing.Font("Verdana", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoDinDepsito.ForeColor = System.Drawing.Color.Black
        Me.lblInfoDinDepsito.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lblInfoDinDepsito.Location = New System.Drawing.Point(13, 202)
        Me.lblInfoDinDepsito.Name = "lblInfoDinDepsito"
        Me.lblInfoDinDepsito.Size = New System.Drawing.Size(304, 113)
        Me.lblInfoDinDepsito.TabIndex = 72
        Me.lblInfoDinDepsito.Text = "lblInfoDinDepsito"
        Me.lblInfoDinDepsito.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoDinDepsito.Visible = False
        '
        'cmdPagoDinDeposito
        '
        Me.cmdPagoDinDeposito.BackColor = System.Drawing.Color.White
        Me.cmdPagoDinDeposito.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPagoDinDeposito.Font = New System.Drawing.Font("Verdana", 14.25!)
        Me.cmdPagoDinDeposito.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmdPagoDinDeposito.Location = New System.Drawing.Point(12, 100)
        Me.cmdPagoDinDeposito.Name = "cmdPagoDinDeposito"
        Me.cmdPagoDinDeposito.Size = New System.Drawing.Size(306, 96)
        Me.cmdPagoDinDeposito.TabIndex = 73
        Me.cmdPagoDinDeposito.Text = "Pago Efectivo Depósito"
        Me.cmdPagoDinDeposito.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdPagoDinDeposito.UseVisualStyleBackColor = False
        Me.cmdPagoDinDeposito.Visible = False
        '
        'lblInfoTarjetaRegalo
        '
        Me.lblInfoTarjetaRegalo.Font = New System.Drawing.Font("Verdana", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTarjetaRegalo.ForeColor = System.Drawing.Color.Black
        Me.lblInfoTarjetaRegalo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lblInfoTarjetaRegalo.Location = New System.Drawing.Point(343, 202)
        Me.lblInfoTarjetaRegalo.Name = "lblInfoTarjetaRegalo"
        Me.lblInfoTarjetaRegalo.Size = New System.Drawing.Size(304, 113)
        Me.lblInfoTarjetaRegalo.TabIndex = 70
        Me.lblInfoTarjetaRegalo.Text = "lblInfoTarjetaRegalo"
        Me.lblInfoTarjetaRegalo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoTarjetaRegalo.Visible = False
        '
        'cmdPagoTarjetaRegalo
        '
        Me.cmdPagoTarjetaRegalo.BackColor = System.Drawing.Color.White
        Me.cmdPagoTarjetaRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPagoTarjetaRegalo.Font = New System.Drawing.Font("Verdana", 14.25!)
        Me.cmdPagoTarjetaRegalo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmdPagoTarjetaRegalo.Location = New System.Drawing.Point(342, 100)
        Me.cmdPagoTarjetaRegalo.Name = "cmdPagoTarjetaRegalo"
        Me.cmdPagoTarjetaRegalo.Size = New System.Drawing.Size(306, 96)
        Me.cmdPagoTarjetaRegalo.TabIndex = 71
        Me.cmdPagoTarjetaRegalo.Text = "Pago Tarjeta Regalo"
        Me.cmdPagoTarjetaRegalo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdPagoTarjetaRegalo.UseVisualStyleBackColor = False
        '
        'chkCajetin
        '
        Me.chkCajetin.AutoSize = True
        Me.chkCajetin.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCajetin.Location = New System.Drawing.Point(89, 444)
        Me.chkCajetin.Name = "chkCajetin"
        Me.chkCajetin.Size = New System.Drawing.Size(87, 31)
        Me.chkCajetin.TabIndex = 16
        Me.chkCajetin.Text = "Cajetín"
        Me.chkCajetin.UseVisualStyleBackColor = True
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Salir.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmd_Salir.Location = New System.Drawing.Point(2, 495)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(164, 34)
        Me.cmd_Salir.TabIndex = 19
        Me.cmd_Salir.Text = "Salir (Esc)"
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'chkImprimir
        '
        Me.chkImprimir.AutoSize = True
        Me.chkImprimir.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkImprimir.Location = New System.Drawing.Point(1229, 345)
        Me.chkImprimir.Name = "chkImprimir"
        Me.chkImprimir.Size = New System.Drawing.Size(117, 31)
        Me.chkImprimir.TabIndex = 17
        Me.chkImprimir.Text = "Imprimir"
        Me.chkImprimir.UseVisualStyleBackColor = True
        '
        'cmdTerminarVenta
        '
        Me.cmdTerminarVenta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdTerminarVenta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTerminarVenta.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTerminarVenta.Image = CType(resources.GetObject("cmdTerminarVenta.Image"), System.Drawing.Image)
        Me.cmdTerminarVenta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTerminarVenta.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmdTerminarVenta.Location = New System.Drawing.Point(11, 340)
        Me.cmdTerminarVenta.Name = "cmdTerminarVenta"
        Me.cmdTerminarVenta.Size = New System.Drawing.Size(296, 50)
        Me.cmdTerminarVenta.TabIndex = 18
        Me.cmdTerminarVenta.Text = "Terminar Venta (F7)"
        Me.cmdTerminarVenta.UseVisualStyleBackColor = False
        Me.cmdTerminarVenta.Visible = False
        '
        'frEmpleados
        '
        Me.frEmpleados.Controls.Add(Me.PanelEmpleados)
        Me.frEmpleados.Controls.Add(Me.Label5)
        Me.frEmpleados.Controls.Add(Me.lblNomEmpleado)
        Me.frEmpleados.Location = New System.Drawing.Point(368, 13)
        Me.frEmpleados.Name = "frEmpleados"
        Me.frEmpleados.Size = New System.Drawing.Size(959, 184)
        Me.frEmpleados.TabIndex = 67
        Me.frEmpleados.Visible = False
        '
        'PanelEmpleados
        '
        Me.PanelEmpleados.BackColor = System.Drawing.SystemColors.Control
        Me.PanelEmpleados.ColorActivado = True
        Me.PanelEmpleados.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.PanelEmpleados.ColorVisible = True
        Me.PanelEmpleados.FlechaDerVisible = True
        Me.PanelEmpleados.FlechaIzqVisible = True
        Me.PanelEmpleados.Location = New System.Drawing.Point(0, 21)
        Me.PanelEmpleados.MovimientoActivado = True
        Me.PanelEmpleados.MovimientoVisible = True
        Me.PanelEmpleados.Name = "PanelEmpleados"
        Me.PanelEmpleados.NumColumnasPanelInterno = 7
        Me.PanelEmpleados.NumFilasPanelInterno = 3
        Me.PanelEmpleados.Size = New System.Drawing.Size(959, 162)
        Me.PanelEmpleados.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label5.Location = New System.Drawing.Point(8, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Comercial / Cobro"
        '
        'lblNomEmpleado
        '
        Me.lblNomEmpleado.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomEmpleado.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lblNomEmpleado.Location = New System.Drawing.Point(176, 0)
        Me.lblNomEmpleado.Name = "lblNomEmpleado"
        Me.lblNomEmpleado.Size = New System.Drawing.Size(520, 21)
        Me.lblNomEmpleado.TabIndex = 1
        Me.lblNomEmpleado.Tag = "Número de Tarjeta Regalo"
        Me.lblNomEmpleado.Text = "-"
        Me.lblNomEmpleado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frEntrega
        '
        Me.frEntrega.Controls.Add(Me.Panel1)
        Me.frEntrega.Controls.Add(Me.Label1)
        Me.frEntrega.Location = New System.Drawing.Point(692, 314)
        Me.frEntrega.Name = "frEntrega"
        Me.frEntrega.Size = New System.Drawing.Size(668, 213)
        Me.frEntrega.TabIndex = 66
        Me.frEntrega.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.frPagoMixto)
        Me.Panel1.Controls.Add(Me.txtCambio)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtEntrega)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtTotal)
        Me.Panel1.Controls.Add(Me.Label4)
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
        Me.Panel1.Location = New System.Drawing.Point(10, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(651, 195)
        Me.Panel1.TabIndex = 65
        '
        'frPagoMixto
        '
        Me.frPagoMixto.BackColor = System.Drawing.Color.DarkGray
        Me.frPagoMixto.Controls.Add(Me.txtMixtoCambio)
        Me.frPagoMixto.Controls.Add(Me.Label14)
        Me.frPagoMixto.Controls.Add(Me.txtMixtoEfectivo)
        Me.frPagoMixto.Controls.Add(Me.Label12)
        Me.frPagoMixto.Controls.Add(Me.txtMixtoTarjeta)
        Me.frPagoMixto.Controls.Add(Me.Label13)
        Me.frPagoMixto.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.frPagoMixto.Location = New System.Drawing.Point(-1, 0)
        Me.frPagoMixto.Name = "frPagoMixto"
        Me.frPagoMixto.Size = New System.Drawing.Size(652, 75)
        Me.frPagoMixto.TabIndex = 105
        Me.frPagoMixto.Visible = False
        '
        'txtMixtoCambio
        '
        Me.txtMixtoCambio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMixtoCambio.Font = New System.Drawing.Font("Consolas", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMixtoCambio.Location = New System.Drawing.Point(456, 13)
        Me.txtMixtoCambio.Name = "txtMixtoCambio"
        Me.txtMixtoCambio.ReadOnly = True
        Me.txtMixtoCambio.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMixtoCambio.Size = New System.Drawing.Size(162, 53)
        Me.txtMixtoCambio.TabIndex = 110
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label14.Location = New System.Drawing.Point(452, 2)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 21)
        Me.Label14.TabIndex = 111
        Me.Label14.Text = "CAMBIO"
        '
        'txtMixtoEfectivo
        '
        Me.txtMixtoEfectivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMixtoEfectivo.Font = New System.Drawing.Font("Consolas", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMixtoEfectivo.Location = New System.Drawing.Point(8, 13)
        Me.txtMixtoEfectivo.Name = "txtMixtoEfectivo"
        Me.txtMixtoEfectivo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMixtoEfectivo.Size = New System.Drawing.Size(162, 53)
        Me.txtMixtoEfectivo.TabIndex = 107
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label12.Location = New System.Drawing.Point(4, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 21)
        Me.Label12.TabIndex = 108
        Me.Label12.Text = "EFECTIVO"
        '
        'txtMixtoTarjeta
        '
        Me.txtMixtoTarjeta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMixtoTarjeta.Font = New System.Drawing.Font("Consolas", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMixtoTarjeta.Location = New System.Drawing.Point(230, 13)
        Me.txtMixtoTarjeta.Name = "txtMixtoTarjeta"
        Me.txtMixtoTarjeta.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMixtoTarjeta.Size = New System.Drawing.Size(162, 53)
        Me.txtMixtoTarjeta.TabIndex = 109
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label13.Location = New System.Drawing.Point(226, 2)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 21)
        Me.Label13.TabIndex = 110
        Me.Label13.Text = "TARJETA"
        '
        'txtCambio
        '
        Me.txtCambio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCambio.Font = New System.Drawing.Font("Consolas", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCambio.Location = New System.Drawing.Point(345, 85)
        Me.txtCambio.MaxLength = 9
        Me.txtCambio.Name = "txtCambio"
        Me.txtCambio.ReadOnly = True
        Me.txtCambio.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtCambio.Size = New System.Drawing.Size(298, 53)
        Me.txtCambio.TabIndex = 59
        Me.txtCambio.Text = "0,00€"
        Me.txtCambio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label3.Location = New System.Drawing.Point(339, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 21)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "CAMBIO"
        '
        'txtEntrega
        '
        Me.txtEntrega.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEntrega.Font = New System.Drawing.Font("Consolas", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntrega.Location = New System.Drawing.Point(11, 85)
        Me.txtEntrega.MaxLength = 9
        Me.txtEntrega.Name = "txtEntrega"
        Me.txtEntrega.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtEntrega.Size = New System.Drawing.Size(298, 53)
        Me.txtEntrega.TabIndex = 57
        Me.txtEntrega.Text = "0,00€"
        Me.txtEntrega.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label2.Location = New System.Drawing.Point(6, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 21)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "ENTREGA"
        '
        'txtTotal
        '
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal.Font = New System.Drawing.Font("Consolas", 22.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(466, 22)
        Me.txtTotal.MaxLength = 9
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtTotal.Size = New System.Drawing.Size(177, 36)
        Me.txtTotal.TabIndex = 55
        Me.txtTotal.Text = "0,00€"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label4.Location = New System.Drawing.Point(461, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 21)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "TOTAL"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button12.Location = New System.Drawing.Point(585, 136)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(60, 54)
        Me.Button12.TabIndex = 51
        Me.Button12.Tag = "Decimales"
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button9.Location = New System.Drawing.Point(453, 136)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(60, 54)
        Me.Button9.TabIndex = 48
        Me.Button9.Tag = "Limpiar Entrada"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button10.Location = New System.Drawing.Point(519, 136)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(60, 54)
        Me.Button10.TabIndex = 49
        Me.Button10.Tag = "Borrar Último Dígito"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button11.Location = New System.Drawing.Point(519, 79)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(60, 54)
        Me.Button11.TabIndex = 45
        Me.Button11.Tag = "MasCinco"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button6.Location = New System.Drawing.Point(387, 136)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(60, 54)
        Me.Button6.TabIndex = 46
        Me.Button6.Tag = "MasDiez"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button7.Location = New System.Drawing.Point(453, 79)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(60, 54)
        Me.Button7.TabIndex = 44
        Me.Button7.Tag = "MasUno"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button8.Location = New System.Drawing.Point(585, 79)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(60, 54)
        Me.Button8.TabIndex = 50
        Me.Button8.Tag = "ConfirmarEntrada"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button5.Location = New System.Drawing.Point(321, 136)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(60, 54)
        Me.Button5.TabIndex = 47
        Me.Button5.Tag = "MasCincuenta"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button4.Location = New System.Drawing.Point(387, 79)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(60, 54)
        Me.Button4.TabIndex = 43
        Me.Button4.Tag = "MasVeinte"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button3.Location = New System.Drawing.Point(321, 79)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(60, 54)
        Me.Button3.TabIndex = 42
        Me.Button3.Tag = "MasVeinticinco"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button1.Location = New System.Drawing.Point(453, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(126, 68)
        Me.Button1.TabIndex = 41
        Me.Button1.Tag = "Exacto"
        Me.Button1.Text = "Exacto"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button2.Location = New System.Drawing.Point(387, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 68)
        Me.Button2.TabIndex = 40
        Me.Button2.Tag = "MasCien"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label1.Location = New System.Drawing.Point(10, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 17)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "PAGO DE EFECTIVO"
        '
        'frFormasPago
        '
        Me.frFormasPago.Controls.Add(Me.panelFormasPago)
        Me.frFormasPago.Controls.Add(Me.Label8)
        Me.frFormasPago.Controls.Add(Me.lblNomFPago)
        Me.frFormasPago.Location = New System.Drawing.Point(693, 13)
        Me.frFormasPago.Name = "frFormasPago"
        Me.frFormasPago.Size = New System.Drawing.Size(667, 298)
        Me.frFormasPago.TabIndex = 65
        '
        'panelFormasPago
        '
        Me.panelFormasPago.BackColor = System.Drawing.SystemColors.Control
        Me.panelFormasPago.ColorActivado = True
        Me.panelFormasPago.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.panelFormasPago.ColorVisible = True
        Me.panelFormasPago.FlechaDerVisible = True
        Me.panelFormasPago.FlechaIzqVisible = True
        Me.panelFormasPago.Location = New System.Drawing.Point(7, 23)
        Me.panelFormasPago.MovimientoActivado = True
        Me.panelFormasPago.MovimientoVisible = True
        Me.panelFormasPago.Name = "panelFormasPago"
        Me.panelFormasPago.NumColumnasPanelInterno = 7
        Me.panelFormasPago.NumFilasPanelInterno = 4
        Me.panelFormasPago.Size = New System.Drawing.Size(655, 273)
        Me.panelFormasPago.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label8.Location = New System.Drawing.Point(4, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(159, 17)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "MOVIMIENTOS DE DINERO"
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lblNomFPago.Location = New System.Drawing.Point(361, 1)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNomFPago.Size = New System.Drawing.Size(298, 21)
        Me.lblNomFPago.TabIndex = 1
        Me.lblNomFPago.Tag = "Número de Tarjeta Regalo"
        Me.lblNomFPago.Text = "-"
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Verdana", 23.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomCliente.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lblNomCliente.Location = New System.Drawing.Point(4, 32)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(628, 31)
        Me.lblNomCliente.TabIndex = 47
        Me.lblNomCliente.Text = "Nombre Cliente"
        Me.lblNomCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrResalto
        '
        Me.tmrResalto.Interval = 500
        '
        'frmCobro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 720)
        Me.Controls.Add(Me.frCabecera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCobro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCobro"
        Me.frCabecera.ResumeLayout(False)
        Me.frCabecera.PerformLayout()
        Me.frEmpleados.ResumeLayout(False)
        Me.frEmpleados.PerformLayout()
        Me.frEntrega.ResumeLayout(False)
        Me.frEntrega.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frPagoMixto.ResumeLayout(False)
        Me.frPagoMixto.PerformLayout()
        Me.frFormasPago.ResumeLayout(False)
        Me.frFormasPago.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
