<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAltaClientesCaja
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Windows Form Designer Support
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAltaClientesCaja))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbExtranjero = New System.Windows.Forms.RadioButton()
        Me.rbNacionatal = New System.Windows.Forms.RadioButton()
        Me.txtPiso = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPuerta = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMes = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDia = New System.Windows.Forms.NumericUpDown()
        Me.txtDescuento = New System.Windows.Forms.MaskedTextBox()
        Me.cbSexo = New System.Windows.Forms.ComboBox()
        Me.txtNIF = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRecomendadoPor = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTlfFijo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPoblacion = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTlfMovil = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtapellidos = New System.Windows.Forms.TextBox()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtcodigo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frCabecera.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.txtMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.Controls.Add(Me.LocucionVoz1)
        Me.frCabecera.Controls.Add(Me.cmdCancelar)
        Me.frCabecera.Controls.Add(Me.cmdAceptar)
        Me.frCabecera.Controls.Add(Me.Panel1)
        Me.frCabecera.Controls.Add(Me.ImagenTitulo)
        Me.frCabecera.Controls.Add(Me.lblTitulo)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(1310, 703)
        Me.frCabecera.TabIndex = 0
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = "Voz_FrmAltaClientesCaja"
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.CambiarTextoBoton = ""
        Me.LocucionVoz1.IdAudio = "Clientes"
        Me.LocucionVoz1.Location = New System.Drawing.Point(5, 2)
        Me.LocucionVoz1.Name = "LocucionVoz1"
        Me.LocucionVoz1.Size = New System.Drawing.Size(120, 116)
        Me.LocucionVoz1.TabIndex = 471
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdCancelar.Location = New System.Drawing.Point(1120, 79)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(133, 38)
        Me.cmdCancelar.TabIndex = 45
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdAceptar.Location = New System.Drawing.Point(877, 79)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(144, 38)
        Me.cmdAceptar.TabIndex = 44
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbExtranjero)
        Me.Panel1.Controls.Add(Me.rbNacionatal)
        Me.Panel1.Controls.Add(Me.txtPiso)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtPuerta)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtTlfFijo)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtNumero)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtTlfMovil)
        Me.Panel1.Controls.Add(Me.txtMes)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtDia)
        Me.Panel1.Controls.Add(Me.txtDescuento)
        Me.Panel1.Controls.Add(Me.cbSexo)
        Me.Panel1.Controls.Add(Me.txtNIF)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtRecomendadoPor)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtCP)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtProvincia)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtPoblacion)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtDireccion)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtapellidos)
        Me.Panel1.Controls.Add(Me.txtnombre)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtcodigo)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblCodigo)
        Me.Panel1.Location = New System.Drawing.Point(31, 123)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1248, 571)
        Me.Panel1.TabIndex = 0
        '
        'rbExtranjero
        '
        Me.rbExtranjero.AutoSize = True
        Me.rbExtranjero.Location = New System.Drawing.Point(154, 92)
        Me.rbExtranjero.Name = "rbExtranjero"
        Me.rbExtranjero.Size = New System.Drawing.Size(85, 20)
        Me.rbExtranjero.TabIndex = 6
        Me.rbExtranjero.Text = "Extranjero"
        Me.rbExtranjero.UseVisualStyleBackColor = True
        '
        'rbNacionatal
        '
        Me.rbNacionatal.AutoSize = True
        Me.rbNacionatal.Checked = True
        Me.rbNacionatal.Location = New System.Drawing.Point(12, 92)
        Me.rbNacionatal.Name = "rbNacionatal"
        Me.rbNacionatal.Size = New System.Drawing.Size(97, 20)
        Me.rbNacionatal.TabIndex = 5
        Me.rbNacionatal.TabStop = True
        Me.rbNacionatal.Text = "Nacionatal"
        Me.rbNacionatal.UseVisualStyleBackColor = True
        '
        'txtPiso
        '
        Me.txtPiso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPiso.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtPiso.Location = New System.Drawing.Point(112, 523)
        Me.txtPiso.MaxLength = 50
        Me.txtPiso.Name = "txtPiso"
        Me.txtPiso.Size = New System.Drawing.Size(348, 30)
        Me.txtPiso.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label7.Location = New System.Drawing.Point(5, 518)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 30)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Piso"
        '
        'txtPuerta
        '
        Me.txtPuerta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPuerta.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtPuerta.Location = New System.Drawing.Point(657, 523)
        Me.txtPuerta.MaxLength = 50
        Me.txtPuerta.Name = "txtPuerta"
        Me.txtPuerta.Size = New System.Drawing.Size(124, 30)
        Me.txtPuerta.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label3.Location = New System.Drawing.Point(537, 518)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 30)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Puerta"
        '
        'txtNumero
        '
        Me.txtNumero.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumero.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtNumero.Location = New System.Drawing.Point(470, 523)
        Me.txtNumero.MaxLength = 50
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(63, 30)
        Me.txtNumero.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label5.Location = New System.Drawing.Point(409, 518)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 30)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Número"
        '
        'txtMes
        '
        Me.txtMes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMes.Font = New System.Drawing.Font("Times New Roman", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtMes.Location = New System.Drawing.Point(267, 55)
        Me.txtMes.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtMes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMes.Name = "txtMes"
        Me.txtMes.Size = New System.Drawing.Size(70, 26)
        Me.txtMes.TabIndex = 3
        Me.txtMes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label1.Location = New System.Drawing.Point(7, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 30)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Fecha Nac. :"
        '
        'txtDia
        '
        Me.txtDia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDia.Font = New System.Drawing.Font("Times New Roman", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtDia.Location = New System.Drawing.Point(143, 55)
        Me.txtDia.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtDia.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDia.Name = "txtDia"
        Me.txtDia.Size = New System.Drawing.Size(70, 26)
        Me.txtDia.TabIndex = 1
        Me.txtDia.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtDescuento
        '
        Me.txtDescuento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescuento.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtDescuento.Location = New System.Drawing.Point(860, 50)
        Me.txtDescuento.Mask = "990"
        Me.txtDescuento.Name = "txtDescuento"
        Me.txtDescuento.Size = New System.Drawing.Size(45, 30)
        Me.txtDescuento.TabIndex = 12
        '
        'cbSexo
        '
        Me.cbSexo.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.cbSexo.FormattingEnabled = True
        Me.cbSexo.Items.AddRange(New Object() {"Masculino", "Femenino"})
        Me.cbSexo.Location = New System.Drawing.Point(261, 434)
        Me.cbSexo.Name = "cbSexo"
        Me.cbSexo.Size = New System.Drawing.Size(121, 32)
        Me.cbSexo.TabIndex = 13
        '
        'txtNIF
        '
        Me.txtNIF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNIF.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtNIF.Location = New System.Drawing.Point(751, 50)
        Me.txtNIF.MaxLength = 15
        Me.txtNIF.Name = "txtNIF"
        Me.txtNIF.Size = New System.Drawing.Size(68, 30)
        Me.txtNIF.TabIndex = 11
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label22.Location = New System.Drawing.Point(717, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(33, 30)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "NIF"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label18.Location = New System.Drawing.Point(818, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 30)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Dto.:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label19.Location = New System.Drawing.Point(904, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(13, 30)
        Me.Label19.TabIndex = 14
        Me.Label19.Text = "%"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label9.Location = New System.Drawing.Point(93, 434)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(162, 30)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Recomendado Por:"
        '
        'txtRecomendadoPor
        '
        Me.txtRecomendadoPor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRecomendadoPor.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtRecomendadoPor.Location = New System.Drawing.Point(261, 431)
        Me.txtRecomendadoPor.MaxLength = 100
        Me.txtRecomendadoPor.Name = "txtRecomendadoPor"
        Me.txtRecomendadoPor.Size = New System.Drawing.Size(968, 30)
        Me.txtRecomendadoPor.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label15.Location = New System.Drawing.Point(2, 92)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(132, 30)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Documento :"
        '
        'txtTlfFijo
        '
        Me.txtTlfFijo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTlfFijo.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtTlfFijo.Location = New System.Drawing.Point(1200, 471)
        Me.txtTlfFijo.MaxLength = 15
        Me.txtTlfFijo.Name = "txtTlfFijo"
        Me.txtTlfFijo.Size = New System.Drawing.Size(38, 30)
        Me.txtTlfFijo.TabIndex = 18
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label13.Location = New System.Drawing.Point(654, 463)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 30)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Código Postal"
        '
        'txtCP
        '
        Me.txtCP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCP.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtCP.Location = New System.Drawing.Point(751, 460)
        Me.txtCP.MaxLength = 5
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(48, 30)
        Me.txtCP.TabIndex = 18
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label14.Location = New System.Drawing.Point(90, 463)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 30)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Provincia :"
        '
        'txtProvincia
        '
        Me.txtProvincia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProvincia.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtProvincia.Location = New System.Drawing.Point(191, 460)
        Me.txtProvincia.MaxLength = 50
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(453, 30)
        Me.txtProvincia.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label11.Location = New System.Drawing.Point(111, 400)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 30)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Localidad"
        '
        'txtPoblacion
        '
        Me.txtPoblacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPoblacion.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtPoblacion.Location = New System.Drawing.Point(191, 360)
        Me.txtPoblacion.MaxLength = 50
        Me.txtPoblacion.Name = "txtPoblacion"
        Me.txtPoblacion.Size = New System.Drawing.Size(1038, 30)
        Me.txtPoblacion.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label12.Location = New System.Drawing.Point(114, 363)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 30)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Población"
        '
        'txtDireccion
        '
        Me.txtDireccion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDireccion.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtDireccion.Location = New System.Drawing.Point(191, 323)
        Me.txtDireccion.MaxLength = 100
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Size = New System.Drawing.Size(1038, 30)
        Me.txtDireccion.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label10.Location = New System.Drawing.Point(126, 326)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 30)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Dirección"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtEmail.Location = New System.Drawing.Point(191, 286)
        Me.txtEmail.MaxLength = 60
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(1038, 30)
        Me.txtEmail.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label8.Location = New System.Drawing.Point(146, 289)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 30)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Email"
        '
        'txtTlfMovil
        '
        Me.txtTlfMovil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTlfMovil.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtTlfMovil.Location = New System.Drawing.Point(1042, 471)
        Me.txtTlfMovil.MaxLength = 10
        Me.txtTlfMovil.Name = "txtTlfMovil"
        Me.txtTlfMovil.Size = New System.Drawing.Size(79, 30)
        Me.txtTlfMovil.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label6.Location = New System.Drawing.Point(911, 466)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 30)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Teléfono Móvil"
        '
        'txtapellidos
        '
        Me.txtapellidos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtapellidos.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtapellidos.Location = New System.Drawing.Point(466, 255)
        Me.txtapellidos.MaxLength = 50
        Me.txtapellidos.Name = "txtapellidos"
        Me.txtapellidos.Size = New System.Drawing.Size(764, 30)
        Me.txtapellidos.TabIndex = 6
        '
        'txtnombre
        '
        Me.txtnombre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtnombre.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtnombre.Location = New System.Drawing.Point(466, 222)
        Me.txtnombre.MaxLength = 50
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Size = New System.Drawing.Size(545, 30)
        Me.txtnombre.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label2.Location = New System.Drawing.Point(373, 255)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 30)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Apellidos"
        '
        'txtcodigo
        '
        Me.txtcodigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtcodigo.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.txtcodigo.Location = New System.Drawing.Point(466, 189)
        Me.txtcodigo.MaxLength = 50
        Me.txtcodigo.Name = "txtcodigo"
        Me.txtcodigo.Size = New System.Drawing.Size(545, 30)
        Me.txtcodigo.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label4.Location = New System.Drawing.Point(394, 222)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 30)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Nombre"
        '
        'lblCodigo
        '
        Me.lblCodigo.AutoSize = True
        Me.lblCodigo.Font = New System.Drawing.Font("Times New Roman", 14.0!)
        Me.lblCodigo.ForeColor = System.Drawing.Color.Black
        Me.lblCodigo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lblCodigo.Location = New System.Drawing.Point(406, 189)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(53, 30)
        Me.lblCodigo.TabIndex = 1
        Me.lblCodigo.Text = "Código"
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ImagenTitulo.Location = New System.Drawing.Point(1247, 0)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(63, 22)
        Me.ImagenTitulo.TabIndex = 43
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Times New Roman", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblTitulo.Location = New System.Drawing.Point(6, 2)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(227, 23)
        Me.lblTitulo.TabIndex = 22
        Me.lblTitulo.Text = "Datos personales clientes"
        '
        'frmAltaClientesCaja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1310, 703)
        Me.Controls.Add(Me.frCabecera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAltaClientesCaja"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAltaClientesCaja"
        Me.frCabecera.ResumeLayout(False)
        Me.frCabecera.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtMes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDia As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDescuento As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cbSexo As System.Windows.Forms.ComboBox
    Friend WithEvents txtNIF As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRecomendadoPor As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTlfFijo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCP As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPoblacion As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDireccion As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTlfMovil As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtapellidos As System.Windows.Forms.TextBox
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtcodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents txtPiso As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPuerta As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbExtranjero As System.Windows.Forms.RadioButton
    Friend WithEvents rbNacionatal As System.Windows.Forms.RadioButton
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
End Class
