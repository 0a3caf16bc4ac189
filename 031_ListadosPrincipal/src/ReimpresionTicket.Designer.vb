<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReimpresionTicket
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReimpresionTicket))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.frBoletaFactura = New System.Windows.Forms.Panel()
        Me.btVerBoletas = New System.Windows.Forms.Button()
        Me.btnVerFacturas = New System.Windows.Forms.Button()
        Me.bt_ce = New System.Windows.Forms.Button()
        Me.bt_7 = New System.Windows.Forms.Button()
        Me.bt_4 = New System.Windows.Forms.Button()
        Me.bt_5 = New System.Windows.Forms.Button()
        Me.bt_6 = New System.Windows.Forms.Button()
        Me.bt_9 = New System.Windows.Forms.Button()
        Me.bt_8 = New System.Windows.Forms.Button()
        Me.grid_ventas = New System.Windows.Forms.DataGridView()
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaventa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpuestoIncluido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.txtNumFactura = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmd_salir = New System.Windows.Forms.Button()
        Me.check_ticket = New System.Windows.Forms.CheckBox()
        Me.checkfactura = New System.Windows.Forms.CheckBox()
        Me.Rb_a4 = New System.Windows.Forms.RadioButton()
        Me.rb_a5 = New System.Windows.Forms.RadioButton()
        Me.rb_10 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panelfondo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bt_0 = New System.Windows.Forms.Button()
        Me.bt_3 = New System.Windows.Forms.Button()
        Me.bt_2 = New System.Windows.Forms.Button()
        Me.bt_1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.frBoletaFactura.SuspendLayout()
        CType(Me.grid_ventas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panelfondo.SuspendLayout()
        Me.SuspendLayout()
        '
        'frBoletaFactura
        '
        Me.frBoletaFactura.Controls.Add(Me.btVerBoletas)
        Me.frBoletaFactura.Controls.Add(Me.btnVerFacturas)
        Me.frBoletaFactura.Location = New System.Drawing.Point(84, 65)
        Me.frBoletaFactura.Name = "frBoletaFactura"
        Me.frBoletaFactura.Size = New System.Drawing.Size(460, 45)
        Me.frBoletaFactura.TabIndex = 314
        '
        'btVerBoletas
        '
        Me.btVerBoletas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btVerBoletas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerBoletas.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVerBoletas.ForeColor = System.Drawing.Color.Black
        Me.btVerBoletas.Image = CType(resources.GetObject("btVerBoletas.Image"), System.Drawing.Image)
        Me.btVerBoletas.Location = New System.Drawing.Point(230, 1)
        Me.btVerBoletas.Name = "btVerBoletas"
        Me.btVerBoletas.Size = New System.Drawing.Size(230, 43)
        Me.btVerBoletas.TabIndex = 294
        Me.btVerBoletas.Text = "Boletas"
        Me.btVerBoletas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btVerBoletas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btVerBoletas.UseVisualStyleBackColor = True
        '
        'btnVerFacturas
        '
        Me.btnVerFacturas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVerFacturas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVerFacturas.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVerFacturas.ForeColor = System.Drawing.Color.Black
        Me.btnVerFacturas.Image = CType(resources.GetObject("btnVerFacturas.Image"), System.Drawing.Image)
        Me.btnVerFacturas.Location = New System.Drawing.Point(0, 1)
        Me.btnVerFacturas.Name = "btnVerFacturas"
        Me.btnVerFacturas.Size = New System.Drawing.Size(230, 43)
        Me.btnVerFacturas.TabIndex = 293
        Me.btnVerFacturas.Text = "Facturas"
        Me.btnVerFacturas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVerFacturas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVerFacturas.UseVisualStyleBackColor = True
        '
        'bt_ce
        '
        Me.bt_ce.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_ce.Image = CType(resources.GetObject("bt_ce.Image"), System.Drawing.Image)
        Me.bt_ce.Location = New System.Drawing.Point(852, 256)
        Me.bt_ce.Name = "bt_ce"
        Me.bt_ce.Size = New System.Drawing.Size(60, 60)
        Me.bt_ce.TabIndex = 313
        Me.bt_ce.Tag = "BORRAR"
        Me.bt_ce.UseVisualStyleBackColor = True
        '
        'bt_7
        '
        Me.bt_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_7.Image = CType(resources.GetObject("bt_7.Image"), System.Drawing.Image)
        Me.bt_7.Location = New System.Drawing.Point(675, 197)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Size = New System.Drawing.Size(60, 60)
        Me.bt_7.TabIndex = 311
        Me.bt_7.Tag = "7"
        Me.bt_7.UseVisualStyleBackColor = True
        '
        'bt_4
        '
        Me.bt_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_4.Image = CType(resources.GetObject("bt_4.Image"), System.Drawing.Image)
        Me.bt_4.Location = New System.Drawing.Point(675, 256)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Size = New System.Drawing.Size(60, 60)
        Me.bt_4.TabIndex = 307
        Me.bt_4.Tag = "4"
        Me.bt_4.UseVisualStyleBackColor = True
        '
        'bt_5
        '
        Me.bt_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_5.Image = CType(resources.GetObject("bt_5.Image"), System.Drawing.Image)
        Me.bt_5.Location = New System.Drawing.Point(734, 256)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Size = New System.Drawing.Size(60, 60)
        Me.bt_5.TabIndex = 306
        Me.bt_5.Tag = "5"
        Me.bt_5.UseVisualStyleBackColor = True
        '
        'bt_6
        '
        Me.bt_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_6.Image = CType(resources.GetObject("bt_6.Image"), System.Drawing.Image)
        Me.bt_6.Location = New System.Drawing.Point(793, 256)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Size = New System.Drawing.Size(60, 60)
        Me.bt_6.TabIndex = 305
        Me.bt_6.Tag = "6"
        Me.bt_6.UseVisualStyleBackColor = True
        '
        'bt_9
        '
        Me.bt_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_9.Image = CType(resources.GetObject("bt_9.Image"), System.Drawing.Image)
        Me.bt_9.Location = New System.Drawing.Point(793, 197)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Size = New System.Drawing.Size(60, 60)
        Me.bt_9.TabIndex = 304
        Me.bt_9.Tag = "9"
        Me.bt_9.UseVisualStyleBackColor = True
        '
        'bt_8
        '
        Me.bt_8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_8.Image = CType(resources.GetObject("bt_8.Image"), System.Drawing.Image)
        Me.bt_8.Location = New System.Drawing.Point(734, 197)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Size = New System.Drawing.Size(60, 60)
        Me.bt_8.TabIndex = 303
        Me.bt_8.Tag = "8"
        Me.bt_8.UseVisualStyleBackColor = True
        '
        'grid_ventas
        '
        Me.grid_ventas.AllowUserToAddRows = False
        Me.grid_ventas.AllowUserToDeleteRows = False
        Me.grid_ventas.AllowUserToOrderColumns = True
        Me.grid_ventas.AllowUserToResizeColumns = False
        Me.grid_ventas.AllowUserToResizeRows = False
        Me.grid_ventas.BackgroundColor = System.Drawing.Color.White
        Me.grid_ventas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grid_ventas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_ventas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Numero, Me.codCliente, Me.nomCliente, Me.fechaventa, Me.total, Me.empleado, Me.pago, Me.ImpuestoIncluido, Me.Impuesto})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grid_ventas.DefaultCellStyle = DataGridViewCellStyle1
        Me.grid_ventas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_ventas.Location = New System.Drawing.Point(84, 135)
        Me.grid_ventas.Name = "grid_ventas"
        Me.grid_ventas.ReadOnly = True
        Me.grid_ventas.RowHeadersVisible = False
        Me.grid_ventas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_ventas.Size = New System.Drawing.Size(460, 446)
        Me.grid_ventas.TabIndex = 302
        '
        'Numero
        '
        Me.Numero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Numero.DataPropertyName = "Numero"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Numero.DefaultCellStyle = DataGridViewCellStyle2
        Me.Numero.HeaderText = "Numero"
        Me.Numero.Name = "Numero"
        Me.Numero.ReadOnly = True
        '
        'codCliente
        '
        Me.codCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.codCliente.DataPropertyName = "codcliente"
        Me.codCliente.HeaderText = "codCliente"
        Me.codCliente.Name = "codCliente"
        Me.codCliente.ReadOnly = True
        Me.codCliente.Visible = False
        '
        'nomCliente
        '
        Me.nomCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.nomCliente.DataPropertyName = "nomCliente"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.NullValue = "Cliente Generico"
        Me.nomCliente.DefaultCellStyle = DataGridViewCellStyle3
        Me.nomCliente.FillWeight = 150.0!
        Me.nomCliente.HeaderText = "Cliente"
        Me.nomCliente.Name = "nomCliente"
        Me.nomCliente.ReadOnly = True
        '
        'fechaventa
        '
        Me.fechaventa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.fechaventa.DataPropertyName = "fechaventa"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.fechaventa.DefaultCellStyle = DataGridViewCellStyle4
        Me.fechaventa.FillWeight = 150.0!
        Me.fechaventa.HeaderText = "Fecha"
        Me.fechaventa.Name = "fechaventa"
        Me.fechaventa.ReadOnly = True
        '
        'total
        '
        Me.total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.total.DataPropertyName = "total"
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.total.DefaultCellStyle = DataGridViewCellStyle5
        Me.total.HeaderText = "Importe"
        Me.total.Name = "total"
        Me.total.ReadOnly = True
        '
        'empleado
        '
        Me.empleado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.empleado.DataPropertyName = "empleado"
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.empleado.DefaultCellStyle = DataGridViewCellStyle6
        Me.empleado.FillWeight = 150.0!
        Me.empleado.HeaderText = "Empleado"
        Me.empleado.Name = "empleado"
        Me.empleado.ReadOnly = True
        '
        'pago
        '
        Me.pago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.pago.DataPropertyName = "fpago"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.pago.DefaultCellStyle = DataGridViewCellStyle7
        Me.pago.FillWeight = 120.0!
        Me.pago.HeaderText = "F.Pago"
        Me.pago.Name = "pago"
        Me.pago.ReadOnly = True
        '
        'ImpuestoIncluido
        '
        Me.ImpuestoIncluido.DataPropertyName = "ImpuestoIncluido"
        Me.ImpuestoIncluido.HeaderText = "Incluido"
        Me.ImpuestoIncluido.Name = "ImpuestoIncluido"
        Me.ImpuestoIncluido.ReadOnly = True
        Me.ImpuestoIncluido.Visible = False
        '
        'Impuesto
        '
        Me.Impuesto.DataPropertyName = "Impuesto"
        Me.Impuesto.HeaderText = "Impuesto"
        Me.Impuesto.Name = "Impuesto"
        Me.Impuesto.ReadOnly = True
        Me.Impuesto.Visible = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(84, 584)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(460, 13)
        Me.Label23.TabIndex = 301
        Me.Label23.Text = "** clic en la lista o introduzca el numero"
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdAceptar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAceptar.ForeColor = System.Drawing.Color.Black
        Me.CmdAceptar.Image = CType(resources.GetObject("CmdAceptar.Image"), System.Drawing.Image)
        Me.CmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdAceptar.Location = New System.Drawing.Point(660, 560)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(318, 60)
        Me.CmdAceptar.TabIndex = 300
        Me.CmdAceptar.Text = "Aceptar"
        Me.CmdAceptar.UseVisualStyleBackColor = True
        '
        'txtNumFactura
        '
        Me.txtNumFactura.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumFactura.Font = New System.Drawing.Font("Verdana", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumFactura.Location = New System.Drawing.Point(674, 115)
        Me.txtNumFactura.Name = "txtNumFactura"
        Me.txtNumFactura.Size = New System.Drawing.Size(304, 59)
        Me.txtNumFactura.TabIndex = 299
        Me.txtNumFactura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(671, 91)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(303, 18)
        Me.Label24.TabIndex = 298
        Me.Label24.Text = "Ingrese el numero de venta"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(66, 39)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(460, 23)
        Me.Label25.TabIndex = 297
        Me.Label25.Text = "Lista de las ultimas ventas"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmd_salir
        '
        Me.cmd_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_salir.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_salir.ForeColor = System.Drawing.Color.Black
        Me.cmd_salir.Image = CType(resources.GetObject("cmd_salir.Image"), System.Drawing.Image)
        Me.cmd_salir.Location = New System.Drawing.Point(660, 5)
        Me.cmd_salir.Name = "cmd_salir"
        Me.cmd_salir.Size = New System.Drawing.Size(318, 60)
        Me.cmd_salir.TabIndex = 296
        Me.cmd_salir.Text = "Salir"
        Me.cmd_salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_salir.UseVisualStyleBackColor = True
        '
        'check_ticket
        '
        Me.check_ticket.AutoSize = True
        Me.check_ticket.BackColor = System.Drawing.Color.Transparent
        Me.check_ticket.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.check_ticket.Location = New System.Drawing.Point(684, 432)
        Me.check_ticket.Name = "check_ticket"
        Me.check_ticket.Size = New System.Drawing.Size(125, 18)
        Me.check_ticket.TabIndex = 315
        Me.check_ticket.Text = "Imprimir ticket"
        Me.check_ticket.UseVisualStyleBackColor = False
        '
        'checkfactura
        '
        Me.checkfactura.AutoSize = True
        Me.checkfactura.BackColor = System.Drawing.Color.Transparent
        Me.checkfactura.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkfactura.Location = New System.Drawing.Point(656, 526)
        Me.checkfactura.Name = "checkfactura"
        Me.checkfactura.Size = New System.Drawing.Size(127, 18)
        Me.checkfactura.TabIndex = 316
        Me.checkfactura.Text = "Imprimir Factura"
        Me.checkfactura.UseVisualStyleBackColor = False
        Me.checkfactura.Visible = False
        '
        'Rb_a4
        '
        Me.Rb_a4.AutoSize = True
        Me.Rb_a4.BackColor = System.Drawing.Color.Transparent
        Me.Rb_a4.Location = New System.Drawing.Point(806, 480)
        Me.Rb_a4.Name = "Rb_a4"
        Me.Rb_a4.Size = New System.Drawing.Size(80, 17)
        Me.Rb_a4.TabIndex = 317
        Me.Rb_a4.TabStop = True
        Me.Rb_a4.Text = "Tamaño A4"
        Me.Rb_a4.UseVisualStyleBackColor = False
        '
        'rb_a5
        '
        Me.rb_a5.AutoSize = True
        Me.rb_a5.BackColor = System.Drawing.Color.Transparent
        Me.rb_a5.Location = New System.Drawing.Point(806, 503)
        Me.rb_a5.Name = "rb_a5"
        Me.rb_a5.Size = New System.Drawing.Size(80, 17)
        Me.rb_a5.TabIndex = 318
        Me.rb_a5.TabStop = True
        Me.rb_a5.Text = "Tamaño A5"
        Me.rb_a5.UseVisualStyleBackColor = False
        '
        'rb_10
        '
        Me.rb_10.AutoSize = True
        Me.rb_10.BackColor = System.Drawing.Color.Transparent
        Me.rb_10.Location = New System.Drawing.Point(806, 526)
        Me.rb_10.Name = "rb_10"
        Me.rb_10.Size = New System.Drawing.Size(96, 17)
        Me.rb_10.TabIndex = 319
        Me.rb_10.TabStop = True
        Me.rb_10.Text = "Tamaño 10 cm"
        Me.rb_10.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmd_salir)
        Me.Panel1.Location = New System.Drawing.Point(0, 658)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 70)
        Me.Panel1.TabIndex = 321
        '
        'Panelfondo
        '
        Me.Panelfondo.Controls.Add(Me.Button3)
        Me.Panelfondo.Controls.Add(Me.Button2)
        Me.Panelfondo.Controls.Add(Me.Label2)
        Me.Panelfondo.Controls.Add(Me.Label1)
        Me.Panelfondo.Controls.Add(Me.grid_ventas)
        Me.Panelfondo.Controls.Add(Me.bt_0)
        Me.Panelfondo.Controls.Add(Me.Panel1)
        Me.Panelfondo.Controls.Add(Me.bt_3)
        Me.Panelfondo.Controls.Add(Me.CmdAceptar)
        Me.Panelfondo.Controls.Add(Me.frBoletaFactura)
        Me.Panelfondo.Controls.Add(Me.rb_10)
        Me.Panelfondo.Controls.Add(Me.Label23)
        Me.Panelfondo.Controls.Add(Me.bt_2)
        Me.Panelfondo.Controls.Add(Me.rb_a5)
        Me.Panelfondo.Controls.Add(Me.bt_1)
        Me.Panelfondo.Controls.Add(Me.Rb_a4)
        Me.Panelfondo.Controls.Add(Me.bt_ce)
        Me.Panelfondo.Controls.Add(Me.checkfactura)
        Me.Panelfondo.Controls.Add(Me.bt_7)
        Me.Panelfondo.Controls.Add(Me.check_ticket)
        Me.Panelfondo.Controls.Add(Me.bt_4)
        Me.Panelfondo.Controls.Add(Me.bt_5)
        Me.Panelfondo.Controls.Add(Me.bt_6)
        Me.Panelfondo.Controls.Add(Me.bt_9)
        Me.Panelfondo.Controls.Add(Me.bt_8)
        Me.Panelfondo.Controls.Add(Me.txtNumFactura)
        Me.Panelfondo.Controls.Add(Me.Label24)
        Me.Panelfondo.Controls.Add(Me.Label25)
        Me.Panelfondo.Location = New System.Drawing.Point(0, 0)
        Me.Panelfondo.Name = "Panelfondo"
        Me.Panelfondo.Size = New System.Drawing.Size(1024, 768)
        Me.Panelfondo.TabIndex = 322
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(681, 483)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 14)
        Me.Label1.TabIndex = 322
        Me.Label1.Text = "Imprimir Factura"
        '
        'bt_0
        '
        Me.bt_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_0.Image = CType(resources.GetObject("bt_0.Image"), System.Drawing.Image)
        Me.bt_0.Location = New System.Drawing.Point(852, 316)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Size = New System.Drawing.Size(60, 60)
        Me.bt_0.TabIndex = 317
        Me.bt_0.Tag = "0"
        Me.bt_0.UseVisualStyleBackColor = True
        '
        'bt_3
        '
        Me.bt_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_3.Image = CType(resources.GetObject("bt_3.Image"), System.Drawing.Image)
        Me.bt_3.Location = New System.Drawing.Point(793, 316)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Size = New System.Drawing.Size(60, 60)
        Me.bt_3.TabIndex = 316
        Me.bt_3.Tag = "3"
        Me.bt_3.UseVisualStyleBackColor = True
        '
        'bt_2
        '
        Me.bt_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_2.Image = CType(resources.GetObject("bt_2.Image"), System.Drawing.Image)
        Me.bt_2.Location = New System.Drawing.Point(734, 316)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Size = New System.Drawing.Size(60, 60)
        Me.bt_2.TabIndex = 315
        Me.bt_2.Tag = "2"
        Me.bt_2.UseVisualStyleBackColor = True
        '
        'bt_1
        '
        Me.bt_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_1.Image = CType(resources.GetObject("bt_1.Image"), System.Drawing.Image)
        Me.bt_1.Location = New System.Drawing.Point(676, 316)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Size = New System.Drawing.Size(60, 60)
        Me.bt_1.TabIndex = 314
        Me.bt_1.Tag = "1"
        Me.bt_1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(314, 109)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(230, 25)
        Me.Button3.TabIndex = 325
        Me.Button3.Text = "Últimas 40 ventas Rectificadas"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(84, 109)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(230, 25)
        Me.Button2.TabIndex = 324
        Me.Button2.Text = "Últimas 40 ventas Realizadas"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(84, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(460, 23)
        Me.Label2.TabIndex = 323
        Me.Label2.Text = "Lista de las ultimas ventas"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReimpresionTicket
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panelfondo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ReimpresionTicket"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ReimpresionTicket"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.frBoletaFactura.ResumeLayout(False)
        CType(Me.grid_ventas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panelfondo.ResumeLayout(False)
        Me.Panelfondo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frBoletaFactura As Panel
    Friend WithEvents btVerBoletas As Button
    Friend WithEvents btnVerFacturas As System.Windows.Forms.Button
    Friend WithEvents bt_ce As System.Windows.Forms.Button
    Friend WithEvents bt_7 As System.Windows.Forms.Button
    Friend WithEvents bt_4 As System.Windows.Forms.Button
    Friend WithEvents bt_5 As System.Windows.Forms.Button
    Friend WithEvents bt_6 As System.Windows.Forms.Button
    Friend WithEvents bt_9 As System.Windows.Forms.Button
    Friend WithEvents bt_8 As System.Windows.Forms.Button
    Friend WithEvents grid_ventas As System.Windows.Forms.DataGridView
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CmdAceptar As System.Windows.Forms.Button
    Friend WithEvents txtNumFactura As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmd_salir As System.Windows.Forms.Button
    Friend WithEvents check_ticket As System.Windows.Forms.CheckBox
    Friend WithEvents checkfactura As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_a4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_a5 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_10 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panelfondo As System.Windows.Forms.Panel
    Friend WithEvents bt_0 As System.Windows.Forms.Button
    Friend WithEvents bt_3 As System.Windows.Forms.Button
    Friend WithEvents bt_2 As System.Windows.Forms.Button
    Friend WithEvents bt_1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Numero As DataGridViewTextBoxColumn
    Friend WithEvents codCliente As DataGridViewTextBoxColumn
    Friend WithEvents nomCliente As DataGridViewTextBoxColumn
    Friend WithEvents fechaventa As DataGridViewTextBoxColumn
    Friend WithEvents total As DataGridViewTextBoxColumn
    Friend WithEvents empleado As DataGridViewTextBoxColumn
    Friend WithEvents pago As DataGridViewTextBoxColumn
    Friend WithEvents ImpuestoIncluido As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label2 As Label
End Class
