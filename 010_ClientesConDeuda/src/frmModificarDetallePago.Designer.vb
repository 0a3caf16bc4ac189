<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModificarDetallePago
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModificarDetallePago))
        Me.frModificarPago = New System.Windows.Forms.Panel()
        Me.frFPago = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNomFPago = New System.Windows.Forms.Label()
        Me.cmdCancelarFPago = New System.Windows.Forms.Button()
        Me.cmdAceptarFPago = New System.Windows.Forms.Button()
        Me.panelFormasPago = New PanelTactil.PanelTactil()
        Me.cmdModFPago = New System.Windows.Forms.Button()
        Me.cmdModEmpleado = New System.Windows.Forms.Button()
        Me.frImporte = New System.Windows.Forms.Panel()
        Me.txtImporteNuevo = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdAceptarImporte = New System.Windows.Forms.Button()
        Me.cmdModImporte = New System.Windows.Forms.Button()
        Me.cmdModFecha = New System.Windows.Forms.Button()
        Me.frFecha = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAceptarFecha = New System.Windows.Forms.Button()
        Me.mc_Fecha = New System.Windows.Forms.MonthCalendar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFPago_Pago = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtnomempleadoPago = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtImportePago = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFechaPago = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.frModificarPago.SuspendLayout()
        Me.frFPago.SuspendLayout()
        Me.frImporte.SuspendLayout()
        Me.frFecha.SuspendLayout()
        Me.SuspendLayout()
        '
        'frModificarPago
        '
        Me.frModificarPago.BackColor = System.Drawing.Color.Silver
        Me.frModificarPago.Controls.Add(Me.frFPago)
        Me.frModificarPago.Controls.Add(Me.cmdModFPago)
        Me.frModificarPago.Controls.Add(Me.cmdModEmpleado)
        Me.frModificarPago.Controls.Add(Me.frImporte)
        Me.frModificarPago.Controls.Add(Me.cmdModImporte)
        Me.frModificarPago.Controls.Add(Me.cmdModFecha)
        Me.frModificarPago.Controls.Add(Me.frFecha)
        Me.frModificarPago.Controls.Add(Me.Button1)
        Me.frModificarPago.Controls.Add(Me.Label5)
        Me.frModificarPago.Controls.Add(Me.txtFPago_Pago)
        Me.frModificarPago.Controls.Add(Me.Label11)
        Me.frModificarPago.Controls.Add(Me.txtnomempleadoPago)
        Me.frModificarPago.Controls.Add(Me.Label12)
        Me.frModificarPago.Controls.Add(Me.txtImportePago)
        Me.frModificarPago.Controls.Add(Me.Label13)
        Me.frModificarPago.Controls.Add(Me.txtFechaPago)
        Me.frModificarPago.Controls.Add(Me.Label3)
        Me.frModificarPago.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frModificarPago.Location = New System.Drawing.Point(0, 0)
        Me.frModificarPago.Name = "frModificarPago"
        Me.frModificarPago.Size = New System.Drawing.Size(500, 430)
        Me.frModificarPago.TabIndex = 0
        '
        'frFPago
        '
        Me.frFPago.Controls.Add(Me.Label8)
        Me.frFPago.Controls.Add(Me.lblNomFPago)
        Me.frFPago.Controls.Add(Me.cmdCancelarFPago)
        Me.frFPago.Controls.Add(Me.cmdAceptarFPago)
        Me.frFPago.Controls.Add(Me.panelFormasPago)
        Me.frFPago.Location = New System.Drawing.Point(10, 230)
        Me.frFPago.Name = "frFPago"
        Me.frFPago.Size = New System.Drawing.Size(480, 190)
        Me.frFPago.TabIndex = 15
        Me.frFPago.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(3, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = ""
        '
        'lblNomFPago
        '
        Me.lblNomFPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomFPago.Location = New System.Drawing.Point(130, 5)
        Me.lblNomFPago.Name = "lblNomFPago"
        Me.lblNomFPago.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomFPago.Size = New System.Drawing.Size(220, 20)
        Me.lblNomFPago.TabIndex = 4
        Me.lblNomFPago.Tag = MSG_SinFormaPago
        '
        'cmdCancelarFPago
        '
        Me.cmdCancelarFPago.BackColor = System.Drawing.Color.White
        Me.cmdCancelarFPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarFPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarFPago.Image = CType(resources.GetObject("cmdCancelarFPago.Image"), System.Drawing.Image)
        Me.cmdCancelarFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarFPago.Location = New System.Drawing.Point(360, 125)
        Me.cmdCancelarFPago.Name = "cmdCancelarFPago"
        Me.cmdCancelarFPago.Size = New System.Drawing.Size(110, 55)
        Me.cmdCancelarFPago.TabIndex = 2
        Me.cmdCancelarFPago.Text = ""
        Me.cmdCancelarFPago.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarFPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarFPago.UseVisualStyleBackColor = False
        '
        'cmdAceptarFPago
        '
        Me.cmdAceptarFPago.BackColor = System.Drawing.Color.White
        Me.cmdAceptarFPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarFPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarFPago.Image = CType(resources.GetObject("cmdAceptarFPago.Image"), System.Drawing.Image)
        Me.cmdAceptarFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarFPago.Location = New System.Drawing.Point(360, 60)
        Me.cmdAceptarFPago.Name = "cmdAceptarFPago"
        Me.cmdAceptarFPago.Size = New System.Drawing.Size(110, 55)
        Me.cmdAceptarFPago.TabIndex = 1
        Me.cmdAceptarFPago.Text = ""
        Me.cmdAceptarFPago.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarFPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarFPago.UseVisualStyleBackColor = False
        '
        'panelFormasPago
        '
        Me.panelFormasPago.BackColor = System.Drawing.Color.Silver
        Me.panelFormasPago.ColorActivado = False
        Me.panelFormasPago.ColorFondoPanel = System.Drawing.Color.Silver
        Me.panelFormasPago.ColorVisible = False
        Me.panelFormasPago.FlechaDerVisible = True
        Me.panelFormasPago.FlechaIzqVisible = True
        Me.panelFormasPago.Location = New System.Drawing.Point(3, 30)
        Me.panelFormasPago.MovimientoActivado = True
        Me.panelFormasPago.MovimientoVisible = True
        Me.panelFormasPago.Name = "panelFormasPago"
        Me.panelFormasPago.NumColumnasPanelInterno = 3
        Me.panelFormasPago.NumFilasPanelInterno = 3
        Me.panelFormasPago.Size = New System.Drawing.Size(350, 155)
        Me.panelFormasPago.TabIndex = 0
        '
        'cmdModFPago
        '
        Me.cmdModFPago.BackColor = System.Drawing.Color.White
        Me.cmdModFPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModFPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModFPago.Image = CType(resources.GetObject("cmdModFPago.Image"), System.Drawing.Image)
        Me.cmdModFPago.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModFPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdModFPago.Location = New System.Drawing.Point(370, 170)
        Me.cmdModFPago.Name = "cmdModFPago"
        Me.cmdModFPago.Size = New System.Drawing.Size(115, 55)
        Me.cmdModFPago.TabIndex = 14
        Me.cmdModFPago.Text = ""
        Me.cmdModFPago.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModFPago.UseVisualStyleBackColor = False
        '
        'cmdModEmpleado
        '
        Me.cmdModEmpleado.BackColor = System.Drawing.Color.White
        Me.cmdModEmpleado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModEmpleado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModEmpleado.Image = CType(resources.GetObject("cmdModEmpleado.Image"), System.Drawing.Image)
        Me.cmdModEmpleado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModEmpleado.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdModEmpleado.Location = New System.Drawing.Point(250, 170)
        Me.cmdModEmpleado.Name = "cmdModEmpleado"
        Me.cmdModEmpleado.Size = New System.Drawing.Size(115, 55)
        Me.cmdModEmpleado.TabIndex = 13
        Me.cmdModEmpleado.Text = ""
        Me.cmdModEmpleado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModEmpleado.UseVisualStyleBackColor = False
        '
        'frImporte
        '
        Me.frImporte.Controls.Add(Me.txtImporteNuevo)
        Me.frImporte.Controls.Add(Me.Button3)
        Me.frImporte.Controls.Add(Me.Label2)
        Me.frImporte.Controls.Add(Me.cmdAceptarImporte)
        Me.frImporte.Location = New System.Drawing.Point(10, 230)
        Me.frImporte.Name = "frImporte"
        Me.frImporte.Size = New System.Drawing.Size(480, 190)
        Me.frImporte.TabIndex = 12
        Me.frImporte.Visible = False
        '
        'txtImporteNuevo
        '
        Me.txtImporteNuevo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtImporteNuevo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporteNuevo.Location = New System.Drawing.Point(10, 40)
        Me.txtImporteNuevo.Name = "txtImporteNuevo"
        Me.txtImporteNuevo.Size = New System.Drawing.Size(200, 29)
        Me.txtImporteNuevo.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(360, 125)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 55)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = ""
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 25)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAceptarImporte
        '
        Me.cmdAceptarImporte.BackColor = System.Drawing.Color.White
        Me.cmdAceptarImporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarImporte.Image = CType(resources.GetObject("cmdAceptarImporte.Image"), System.Drawing.Image)
        Me.cmdAceptarImporte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarImporte.Location = New System.Drawing.Point(360, 60)
        Me.cmdAceptarImporte.Name = "cmdAceptarImporte"
        Me.cmdAceptarImporte.Size = New System.Drawing.Size(110, 55)
        Me.cmdAceptarImporte.TabIndex = 1
        Me.cmdAceptarImporte.Text = ""
        Me.cmdAceptarImporte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarImporte.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarImporte.UseVisualStyleBackColor = False
        '
        'cmdModImporte
        '
        Me.cmdModImporte.BackColor = System.Drawing.Color.White
        Me.cmdModImporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModImporte.Image = CType(resources.GetObject("cmdModImporte.Image"), System.Drawing.Image)
        Me.cmdModImporte.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModImporte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdModImporte.Location = New System.Drawing.Point(130, 170)
        Me.cmdModImporte.Name = "cmdModImporte"
        Me.cmdModImporte.Size = New System.Drawing.Size(115, 55)
        Me.cmdModImporte.TabIndex = 11
        Me.cmdModImporte.Text = ""
        Me.cmdModImporte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModImporte.UseVisualStyleBackColor = False
        '
        'cmdModFecha
        '
        Me.cmdModFecha.BackColor = System.Drawing.Color.White
        Me.cmdModFecha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModFecha.Image = CType(resources.GetObject("cmdModFecha.Image"), System.Drawing.Image)
        Me.cmdModFecha.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdModFecha.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdModFecha.Location = New System.Drawing.Point(10, 170)
        Me.cmdModFecha.Name = "cmdModFecha"
        Me.cmdModFecha.Size = New System.Drawing.Size(115, 55)
        Me.cmdModFecha.TabIndex = 10
        Me.cmdModFecha.Text = ""
        Me.cmdModFecha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdModFecha.UseVisualStyleBackColor = False
        '
        'frFecha
        '
        Me.frFecha.Controls.Add(Me.Button2)
        Me.frFecha.Controls.Add(Me.Label1)
        Me.frFecha.Controls.Add(Me.cmdAceptarFecha)
        Me.frFecha.Controls.Add(Me.mc_Fecha)
        Me.frFecha.Location = New System.Drawing.Point(10, 230)
        Me.frFecha.Name = "frFecha"
        Me.frFecha.Size = New System.Drawing.Size(480, 190)
        Me.frFecha.TabIndex = 9
        Me.frFecha.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(360, 125)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 55)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = ""
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 25)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAceptarFecha
        '
        Me.cmdAceptarFecha.BackColor = System.Drawing.Color.White
        Me.cmdAceptarFecha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarFecha.Image = CType(resources.GetObject("cmdAceptarFecha.Image"), System.Drawing.Image)
        Me.cmdAceptarFecha.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarFecha.Location = New System.Drawing.Point(360, 60)
        Me.cmdAceptarFecha.Name = "cmdAceptarFecha"
        Me.cmdAceptarFecha.Size = New System.Drawing.Size(110, 55)
        Me.cmdAceptarFecha.TabIndex = 1
        Me.cmdAceptarFecha.Text = ""
        Me.cmdAceptarFecha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarFecha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarFecha.UseVisualStyleBackColor = False
        '
        'mc_Fecha
        '
        Me.mc_Fecha.Location = New System.Drawing.Point(10, 30)
        Me.mc_Fecha.Name = "mc_Fecha"
        Me.mc_Fecha.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(380, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 55)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = ""
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 130)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 26)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFPago_Pago
        '
        Me.txtFPago_Pago.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFPago_Pago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFPago_Pago.Location = New System.Drawing.Point(135, 130)
        Me.txtFPago_Pago.Margin = New System.Windows.Forms.Padding(0)
        Me.txtFPago_Pago.Name = "txtFPago_Pago"
        Me.txtFPago_Pago.ReadOnly = True
        Me.txtFPago_Pago.Size = New System.Drawing.Size(230, 26)
        Me.txtFPago_Pago.TabIndex = 6
        Me.txtFPago_Pago.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 100)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 26)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = ""
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtnomempleadoPago
        '
        Me.txtnomempleadoPago.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtnomempleadoPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnomempleadoPago.Location = New System.Drawing.Point(135, 100)
        Me.txtnomempleadoPago.Margin = New System.Windows.Forms.Padding(0)
        Me.txtnomempleadoPago.Name = "txtnomempleadoPago"
        Me.txtnomempleadoPago.ReadOnly = True
        Me.txtnomempleadoPago.Size = New System.Drawing.Size(230, 26)
        Me.txtnomempleadoPago.TabIndex = 4
        Me.txtnomempleadoPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 70)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 26)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = ""
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtImportePago
        '
        Me.txtImportePago.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtImportePago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImportePago.Location = New System.Drawing.Point(135, 70)
        Me.txtImportePago.Margin = New System.Windows.Forms.Padding(0)
        Me.txtImportePago.Name = "txtImportePago"
        Me.txtImportePago.ReadOnly = True
        Me.txtImportePago.Size = New System.Drawing.Size(230, 26)
        Me.txtImportePago.TabIndex = 2
        Me.txtImportePago.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(10, 40)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 26)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = ""
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFechaPago
        '
        Me.txtFechaPago.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFechaPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFechaPago.Location = New System.Drawing.Point(135, 40)
        Me.txtFechaPago.Margin = New System.Windows.Forms.Padding(0)
        Me.txtFechaPago.Name = "txtFechaPago"
        Me.txtFechaPago.ReadOnly = True
        Me.txtFechaPago.Size = New System.Drawing.Size(230, 26)
        Me.txtFechaPago.TabIndex = 0
        Me.txtFechaPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(370, 30)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmModificarDetallePago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 430)
        Me.Controls.Add(Me.frModificarPago)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmModificarDetallePago"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.frModificarPago.ResumeLayout(False)
        Me.frModificarPago.PerformLayout()
        Me.frFPago.ResumeLayout(False)
        Me.frFPago.PerformLayout()
        Me.frImporte.ResumeLayout(False)
        Me.frImporte.PerformLayout()
        Me.frFecha.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frModificarPago As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFPago_Pago As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtnomempleadoPago As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtImportePago As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFechaPago As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents frFecha As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarFecha As System.Windows.Forms.Button
    Friend WithEvents mc_Fecha As System.Windows.Forms.MonthCalendar
    Friend WithEvents cmdModFPago As System.Windows.Forms.Button
    Friend WithEvents cmdModEmpleado As System.Windows.Forms.Button
    Friend WithEvents cmdModImporte As System.Windows.Forms.Button
    Friend WithEvents cmdModFecha As System.Windows.Forms.Button
    Friend WithEvents frImporte As System.Windows.Forms.Panel
    Friend WithEvents txtImporteNuevo As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarImporte As System.Windows.Forms.Button
    Friend WithEvents frFPago As System.Windows.Forms.Panel
    Friend WithEvents panelFormasPago As PanelTactil.PanelTactil
    Friend WithEvents cmdCancelarFPago As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarFPago As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblNomFPago As System.Windows.Forms.Label
End Class
