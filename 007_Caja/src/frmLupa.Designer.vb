<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLupa
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLupa))
        Me.panelCambios = New System.Windows.Forms.Panel()
        Me.frCambios = New System.Windows.Forms.Panel()
        Me.frCambioPrecio = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNuevoDescuento = New System.Windows.Forms.Label()
        Me.lblNuevaCantidad = New System.Windows.Forms.Label()
        Me.lblNuevoPrecio = New System.Windows.Forms.Label()
        Me.txtNuevoValor = New System.Windows.Forms.TextBox()
        Me.cmdAceptarDeuda = New System.Windows.Forms.Button()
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
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtdescuento_item = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPrecio = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtunidades_item = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtnomempleado_item = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtprecio_unit_item = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtnombre_item = New System.Windows.Forms.TextBox()
        Me.cmdBorrar = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
        Me.tmrMovimiento = New System.Windows.Forms.Timer(Me.components)
        Me.lblPermiso = New System.Windows.Forms.Label()
        Me.panelCambios.SuspendLayout()
        Me.frCambios.SuspendLayout()
        Me.frCambioPrecio.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelCambios
        '
        Me.panelCambios.BackColor = System.Drawing.Color.Black
        Me.panelCambios.Controls.Add(Me.frCambios)
        Me.panelCambios.Controls.Add(Me.Label6)
        Me.panelCambios.Controls.Add(Me.txtdescuento_item)
        Me.panelCambios.Controls.Add(Me.Label5)
        Me.panelCambios.Controls.Add(Me.txtPrecio)
        Me.panelCambios.Controls.Add(Me.Label4)
        Me.panelCambios.Controls.Add(Me.txtunidades_item)
        Me.panelCambios.Controls.Add(Me.Label3)
        Me.panelCambios.Controls.Add(Me.txtnomempleado_item)
        Me.panelCambios.Controls.Add(Me.Label2)
        Me.panelCambios.Controls.Add(Me.txtprecio_unit_item)
        Me.panelCambios.Controls.Add(Me.Label1)
        Me.panelCambios.Controls.Add(Me.txtnombre_item)
        Me.panelCambios.Controls.Add(Me.cmdBorrar)
        Me.panelCambios.Controls.Add(Me.cmdOk)
        Me.panelCambios.Controls.Add(Me.PictureBox1)
        Me.panelCambios.Controls.Add(Me.Label9)
        Me.panelCambios.Controls.Add(Me.cmd_Salir)
        Me.panelCambios.Controls.Add(Me.fr_SeparacionH2)
        Me.panelCambios.Controls.Add(Me.fr_SeparacionH1)
        Me.panelCambios.Controls.Add(Me.fr_SeparacionV)
        Me.panelCambios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelCambios.Location = New System.Drawing.Point(0, 0)
        Me.panelCambios.Name = "panelCambios"
        Me.panelCambios.Size = New System.Drawing.Size(639, 365)
        Me.panelCambios.TabIndex = 356
        '
        'frCambios
        '
        Me.frCambios.BackColor = System.Drawing.Color.Silver
        Me.frCambios.Controls.Add(Me.lblPermiso)
        Me.frCambios.Controls.Add(Me.frCambioPrecio)
        Me.frCambios.Location = New System.Drawing.Point(0, 222)
        Me.frCambios.Name = "frCambios"
        Me.frCambios.Size = New System.Drawing.Size(639, 143)
        Me.frCambios.TabIndex = 359
        '
        'frCambioPrecio
        '
        Me.frCambioPrecio.BackColor = System.Drawing.Color.Gray
        Me.frCambioPrecio.Controls.Add(Me.Panel1)
        Me.frCambioPrecio.Controls.Add(Me.cmdAceptarDeuda)
        Me.frCambioPrecio.Controls.Add(Me.Button12)
        Me.frCambioPrecio.Controls.Add(Me.Button9)
        Me.frCambioPrecio.Controls.Add(Me.Button10)
        Me.frCambioPrecio.Controls.Add(Me.Button11)
        Me.frCambioPrecio.Controls.Add(Me.Button6)
        Me.frCambioPrecio.Controls.Add(Me.Button7)
        Me.frCambioPrecio.Controls.Add(Me.Button8)
        Me.frCambioPrecio.Controls.Add(Me.Button5)
        Me.frCambioPrecio.Controls.Add(Me.Button4)
        Me.frCambioPrecio.Controls.Add(Me.Button3)
        Me.frCambioPrecio.Controls.Add(Me.Button13)
        Me.frCambioPrecio.Controls.Add(Me.Button14)
        Me.frCambioPrecio.Location = New System.Drawing.Point(423, 0)
        Me.frCambioPrecio.Name = "frCambioPrecio"
        Me.frCambioPrecio.Size = New System.Drawing.Size(216, 143)
        Me.frCambioPrecio.TabIndex = 358
        Me.frCambioPrecio.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblNuevoDescuento)
        Me.Panel1.Controls.Add(Me.lblNuevaCantidad)
        Me.Panel1.Controls.Add(Me.lblNuevoPrecio)
        Me.Panel1.Controls.Add(Me.txtNuevoValor)
        Me.Panel1.Location = New System.Drawing.Point(38, 3)
        Me.Panel1.Name = "frCliente"
        Me.Panel1.Size = New System.Drawing.Size(124, 134)
        Me.Panel1.TabIndex = 444
        '
        'lblNuevoDescuento
        '
        Me.lblNuevoDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNuevoDescuento.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNuevoDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNuevoDescuento.Location = New System.Drawing.Point(8, 17)
        Me.lblNuevoDescuento.Name = "lblNuevoDescuento"
        Me.lblNuevoDescuento.Size = New System.Drawing.Size(99, 22)
        Me.lblNuevoDescuento.TabIndex = 158
        Me.lblNuevoDescuento.Text = "Dto %:"
        Me.lblNuevoDescuento.Visible = False
        '
        'lblNuevaCantidad
        '
        Me.lblNuevaCantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNuevaCantidad.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNuevaCantidad.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNuevaCantidad.Location = New System.Drawing.Point(11, 17)
        Me.lblNuevaCantidad.Name = "lblNuevaCantidad"
        Me.lblNuevaCantidad.Size = New System.Drawing.Size(104, 22)
        Me.lblNuevaCantidad.TabIndex = 159
        Me.lblNuevaCantidad.Text = "Unidades:"
        Me.lblNuevaCantidad.Visible = False
        '
        'lblNuevoPrecio
        '
        Me.lblNuevoPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNuevoPrecio.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNuevoPrecio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNuevoPrecio.Location = New System.Drawing.Point(13, 17)
        Me.lblNuevoPrecio.Name = "lblNuevoPrecio"
        Me.lblNuevoPrecio.Size = New System.Drawing.Size(96, 22)
        Me.lblNuevoPrecio.TabIndex = 156
        Me.lblNuevoPrecio.Text = "Precio:"
        Me.lblNuevoPrecio.Visible = False
        '
        'txtNuevoValor
        '
        Me.txtNuevoValor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNuevoValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold)
        Me.txtNuevoValor.Location = New System.Drawing.Point(8, 42)
        Me.txtNuevoValor.MaxLength = 4
        Me.txtNuevoValor.Name = "txtValorAnterior"
        Me.txtNuevoValor.Size = New System.Drawing.Size(115, 38)
        Me.txtNuevoValor.TabIndex = 149
        Me.txtNuevoValor.Text = "0"
        Me.txtNuevoValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdAceptarDeuda
        '
        Me.cmdAceptarDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmdAceptarDeuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarDeuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarDeuda.Image = CType(resources.GetObject("cmdAceptarDeuda.Image"), System.Drawing.Image)
        Me.cmdAceptarDeuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarDeuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarDeuda.Location = New System.Drawing.Point(168, 47)
        Me.cmdAceptarDeuda.Name = "cmdAceptarDeuda"
        Me.cmdAceptarDeuda.Size = New System.Drawing.Size(48, 43)
        Me.cmdAceptarDeuda.TabIndex = 3
        Me.cmdAceptarDeuda.Text = "OK"
        Me.cmdAceptarDeuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarDeuda.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button12.Location = New System.Drawing.Point(12, 111)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(30, 29)
        Me.Button12.TabIndex = 147
        Me.Button12.Tag = "."
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button9.Location = New System.Drawing.Point(170, 77)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(30, 29)
        Me.Button9.TabIndex = 147
        Me.Button9.Tag = "6"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button10.Location = New System.Drawing.Point(133, 77)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(30, 29)
        Me.Button10.TabIndex = 147
        Me.Button10.Tag = "5"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button11.Location = New System.Drawing.Point(96, 77)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(30, 29)
        Me.Button11.TabIndex = 147
        Me.Button11.Tag = "4"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button6.Location = New System.Drawing.Point(170, 43)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(30, 29)
        Me.Button6.TabIndex = 147
        Me.Button6.Tag = "3"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button7.Location = New System.Drawing.Point(133, 43)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(30, 29)
        Me.Button7.TabIndex = 147
        Me.Button7.Tag = "2"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button8.Location = New System.Drawing.Point(96, 43)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(30, 29)
        Me.Button8.TabIndex = 147
        Me.Button8.Tag = "1"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(55, 111)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(30, 29)
        Me.Button5.TabIndex = 146
        Me.Button5.Tag = "%"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button4.Location = New System.Drawing.Point(96, 111)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(30, 29)
        Me.Button4.TabIndex = 145
        Me.Button4.Tag = "/"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(132, 111)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(31, 29)
        Me.Button3.TabIndex = 144
        Me.Button3.Tag = "*"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button13.Location = New System.Drawing.Point(169, 111)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(31, 29)
        Me.Button13.TabIndex = 143
        Me.Button13.Tag = "-"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button14.Location = New System.Drawing.Point(170, 11)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(29, 29)
        Me.Button14.TabIndex = 141
        Me.Button14.Tag = "←"
        Me.Button14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(180, 112)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 24)
        Me.Label6.TabIndex = 356
        Me.Label6.Text = "%"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdescuento_item
        '
        Me.txtdescuento_item.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdescuento_item.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescuento_item.Location = New System.Drawing.Point(154, 113)
        Me.txtdescuento_item.Margin = New System.Windows.Forms.Padding(0)
        Me.txtdescuento_item.Name = "txtdescuento_item"
        Me.txtdescuento_item.ReadOnly = True
        Me.txtdescuento_item.Size = New System.Drawing.Size(23, 24)
        Me.txtdescuento_item.TabIndex = 355
        Me.txtdescuento_item.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(124, 115)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 19)
        Me.Label5.TabIndex = 354
        Me.Label5.Text = "%"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrecio
        '
        Me.txtPrecio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrecio.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecio.Location = New System.Drawing.Point(9, 113)
        Me.txtPrecio.Margin = New System.Windows.Forms.Padding(0)
        Me.txtPrecio.Name = "txtPrecio"
        Me.txtPrecio.ReadOnly = True
        Me.txtPrecio.Size = New System.Drawing.Size(113, 24)
        Me.txtPrecio.TabIndex = 353
        Me.txtPrecio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 97)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 15)
        Me.Label4.TabIndex = 352
        Me.Label4.Text = "Base Imp."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtunidades_item
        '
        Me.txtunidades_item.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtunidades_item.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtunidades_item.Location = New System.Drawing.Point(344, 113)
        Me.txtunidades_item.Margin = New System.Windows.Forms.Padding(0)
        Me.txtunidades_item.Name = "txtunidades_item"
        Me.txtunidades_item.ReadOnly = True
        Me.txtunidades_item.Size = New System.Drawing.Size(44, 24)
        Me.txtunidades_item.TabIndex = 351
        Me.txtunidades_item.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(344, 97)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 15)
        Me.Label3.TabIndex = 350
        Me.Label3.Text = "Ud"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtnomempleado_item
        '
        Me.txtnomempleado_item.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtnomempleado_item.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnomempleado_item.Location = New System.Drawing.Point(490, 113)
        Me.txtnomempleado_item.Margin = New System.Windows.Forms.Padding(0)
        Me.txtnomempleado_item.Name = "txtnomempleado_item"
        Me.txtnomempleado_item.ReadOnly = True
        Me.txtnomempleado_item.Size = New System.Drawing.Size(137, 24)
        Me.txtnomempleado_item.TabIndex = 349
        Me.txtnomempleado_item.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(490, 97)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 15)
        Me.Label2.TabIndex = 348
        Me.Label2.Text = "Operario"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtprecio_unit_item
        '
        Me.txtprecio_unit_item.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtprecio_unit_item.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtprecio_unit_item.Location = New System.Drawing.Point(236, 113)
        Me.txtprecio_unit_item.Margin = New System.Windows.Forms.Padding(0)
        Me.txtprecio_unit_item.Name = "txtprecio_unit_item"
        Me.txtprecio_unit_item.ReadOnly = True
        Me.txtprecio_unit_item.Size = New System.Drawing.Size(103, 24)
        Me.txtprecio_unit_item.TabIndex = 347
        Me.txtprecio_unit_item.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(236, 97)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 15)
        Me.Label1.TabIndex = 346
        Me.Label1.Text = "Precio Unit."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtnombre_item
        '
        Me.txtnombre_item.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtnombre_item.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnombre_item.Location = New System.Drawing.Point(12, 29)
        Me.txtnombre_item.Margin = New System.Windows.Forms.Padding(0)
        Me.txtnombre_item.Name = "txtnombre_item"
        Me.txtnombre_item.ReadOnly = True
        Me.txtnombre_item.Size = New System.Drawing.Size(404, 24)
        Me.txtnombre_item.TabIndex = 13
        '
        'cmdBorrar
        '
        Me.cmdBorrar.BackColor = System.Drawing.Color.White
        Me.cmdBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBorrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBorrar.Image = CType(resources.GetObject("cmdBorrar.Image"), System.Drawing.Image)
        Me.cmdBorrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBorrar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBorrar.Location = New System.Drawing.Point(526, 2)
        Me.cmdBorrar.Name = "cmdBorrar"
        Me.cmdBorrar.Size = New System.Drawing.Size(101, 41)
        Me.cmdBorrar.TabIndex = 12
        Me.cmdBorrar.Text = "Borrar"
        Me.cmdBorrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBorrar.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.Color.White
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.Image = CType(resources.GetObject("cmdOk.Image"), System.Drawing.Image)
        Me.cmdOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOk.Location = New System.Drawing.Point(423, 2)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(101, 41)
        Me.cmdOk.TabIndex = 9
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(2, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(41, 36)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(44, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(193, 25)
        Me.Label9.TabIndex = 356
        Me.Label9.Text = "Modificar Item"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(530, 47)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(101, 41)
        Me.cmd_Salir.TabIndex = 12
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(6, 69)
        Me.fr_SeparacionH2.Name = "fr_SeparacionH2"
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(625, 1)
        Me.fr_SeparacionH2.TabIndex = 357
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 44)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(639, 1)
        Me.fr_SeparacionH1.TabIndex = 357
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionV.Location = New System.Drawing.Point(510, 2)
        Me.fr_SeparacionV.Name = "fr_SeparacionV"
        Me.fr_SeparacionV.Size = New System.Drawing.Size(1, 41)
        Me.fr_SeparacionV.TabIndex = 357
        '
        'tmrMovimiento
        '
        Me.tmrMovimiento.Interval = 5
        '
        'lblPermiso
        '
        Me.lblPermiso.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPermiso.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblPermiso.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPermiso.Location = New System.Drawing.Point(9, 8)
        Me.lblPermiso.Name = "lblPermiso"
        Me.lblPermiso.Size = New System.Drawing.Size(401, 35)
        Me.lblPermiso.TabIndex = 360
        Me.lblPermiso.Text = "ver a añadir al tpv"
        Me.lblPermiso.Visible = False
        '
        'frmLupa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 365)
        Me.Controls.Add(Me.panelCambios)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLupa"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLupa"
        Me.panelCambios.ResumeLayout(False)
        Me.panelCambios.PerformLayout()
        Me.frCambios.ResumeLayout(False)
        Me.frCambioPrecio.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelCambios As Panel
    Friend WithEvents fr_SeparacionH2 As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents fr_SeparacionV As Panel
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtnombre_item As TextBox
    Friend WithEvents cmdBorrar As Button
    Friend WithEvents cmdOk As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtdescuento_item As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtPrecio As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtunidades_item As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtnomempleado_item As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtprecio_unit_item As TextBox
    Friend WithEvents frCambios As Panel
    Friend WithEvents frCambioPrecio As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblNuevoPrecio As Label
    Friend WithEvents txtNuevoValor As TextBox
    Friend WithEvents cmdAceptarDeuda As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents tmrMovimiento As Timer
    Friend WithEvents lblNuevoDescuento As Label
    Friend WithEvents lblNuevaCantidad As Label
    Friend WithEvents lblPermiso As Label
End Class
