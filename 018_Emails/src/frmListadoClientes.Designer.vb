<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListadoClientes
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadoClientes))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frListaCorreos = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSeleccionados = New System.Windows.Forms.TextBox()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdMostrarTodos = New System.Windows.Forms.Button()
        Me.cmdEnviarEmail = New System.Windows.Forms.Button()
        Me.cmdMostrarSeleccionados = New System.Windows.Forms.Button()
        Me.cmdSoloValidos = New System.Windows.Forms.Button()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.txtEmailsSeleccionados = New System.Windows.Forms.TextBox()
        Me.chkMarcarTodos = New System.Windows.Forms.CheckBox()
        Me.cmdCopiarEmails = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grid_Clientes = New System.Windows.Forms.DataGridView()
        Me.CodigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Apellidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Importe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Visitas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enviar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.fr_cabecera.SuspendLayout()
        Me.frListaCorreos.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.frListaCorreos)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Location = New System.Drawing.Point(0, 0)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1132, 605)
        Me.fr_cabecera.TabIndex = 0
        '
        'frListaCorreos
        '
        Me.frListaCorreos.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.frListaCorreos.Controls.Add(Me.Button1)
        Me.frListaCorreos.Controls.Add(Me.Label4)
        Me.frListaCorreos.Controls.Add(Me.Label3)
        Me.frListaCorreos.Controls.Add(Me.txtSeleccionados)
        Me.frListaCorreos.Controls.Add(Me.Panel1)
        Me.frListaCorreos.Location = New System.Drawing.Point(268, 272)
        Me.frListaCorreos.Name = "frListaCorreos"
        Me.frListaCorreos.Size = New System.Drawing.Size(545, 231)
        Me.frListaCorreos.TabIndex = 4
        Me.frListaCorreos.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Location = New System.Drawing.Point(12, 11)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(521, 190)
        Me.Panel1.TabIndex = 439
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(508, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 24)
        Me.Button1.TabIndex = 440
        Me.Button1.Text = "X"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(432, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 140)
        Me.Label4.TabIndex = 439
        Me.Label4.Text = "Si no le aparece los correos en puede que Oulook los borre de la lista," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cierra el oulook te aparecen y puedes coger todos o solo," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "los que" & _
    " quieras"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(10, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(505, 24)
        Me.Label3.TabIndex = 438
        Me.Label3.Text = "Correos Seleccionados"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSeleccionados
        '
        Me.txtSeleccionados.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSeleccionados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeleccionados.Location = New System.Drawing.Point(20, 44)
        Me.txtSeleccionados.Multiline = True
        Me.txtSeleccionados.Name = "txtSeleccionados"
        Me.txtSeleccionados.Size = New System.Drawing.Size(403, 161)
        Me.txtSeleccionados.TabIndex = 0
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(3, 9)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(44, 41)
        Me.ImagenTitulo.TabIndex = 14
        Me.ImagenTitulo.UseVisualStyleBackColor = True
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.cmdMostrarTodos)
        Me.fr_botones.Controls.Add(Me.cmdEnviarEmail)
        Me.fr_botones.Controls.Add(Me.cmdMostrarSeleccionados)
        Me.fr_botones.Controls.Add(Me.cmdSoloValidos)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(820, 6)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(306, 46)
        Me.fr_botones.TabIndex = 2
        '
        'cmdMostrarTodos
        '
        Me.cmdMostrarTodos.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmdMostrarTodos.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMostrarTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrarTodos.Image = CType(resources.GetObject("cmdMostrarTodos.Image"), System.Drawing.Image)
        Me.cmdMostrarTodos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMostrarTodos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMostrarTodos.Location = New System.Drawing.Point(3, 10)
        Me.cmdMostrarTodos.Name = "cmdMostrarTodos"
        Me.cmdMostrarTodos.Size = New System.Drawing.Size(45, 26)
        Me.cmdMostrarTodos.TabIndex = 1
        Me.cmdMostrarTodos.Text = "TD"
        Me.cmdMostrarTodos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMostrarTodos.UseVisualStyleBackColor = False
        Me.cmdMostrarTodos.Visible = False
        '
        'cmdEnviarEmail
        '
        Me.cmdEnviarEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmdEnviarEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdEnviarEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnviarEmail.Image = CType(resources.GetObject("cmdEnviarEmail.Image"), System.Drawing.Image)
        Me.cmdEnviarEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnviarEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEnviarEmail.Location = New System.Drawing.Point(104, 10)
        Me.cmdEnviarEmail.Name = "cmdEnviarEmail"
        Me.cmdEnviarEmail.Size = New System.Drawing.Size(63, 26)
        Me.cmdEnviarEmail.TabIndex = 11
        Me.cmdEnviarEmail.Text = "Enviar"
        Me.cmdEnviarEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnviarEmail.UseVisualStyleBackColor = False
        Me.cmdEnviarEmail.Visible = False
        '
        'cmdMostrarSeleccionados
        '
        Me.cmdMostrarSeleccionados.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmdMostrarSeleccionados.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMostrarSeleccionados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrarSeleccionados.Image = CType(resources.GetObject("cmdMostrarSeleccionados.Image"), System.Drawing.Image)
        Me.cmdMostrarSeleccionados.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMostrarSeleccionados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMostrarSeleccionados.Location = New System.Drawing.Point(54, 10)
        Me.cmdMostrarSeleccionados.Name = "cmdMostrarSeleccionados"
        Me.cmdMostrarSeleccionados.Size = New System.Drawing.Size(44, 26)
        Me.cmdMostrarSeleccionados.TabIndex = 9
        Me.cmdMostrarSeleccionados.Text = "TS"
        Me.cmdMostrarSeleccionados.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMostrarSeleccionados.UseVisualStyleBackColor = False
        Me.cmdMostrarSeleccionados.Visible = False
        '
        'cmdSoloValidos
        '
        Me.cmdSoloValidos.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmdSoloValidos.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSoloValidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSoloValidos.Image = CType(resources.GetObject("cmdSoloValidos.Image"), System.Drawing.Image)
        Me.cmdSoloValidos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSoloValidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSoloValidos.Location = New System.Drawing.Point(173, 10)
        Me.cmdSoloValidos.Name = "cmdSoloValidos"
        Me.cmdSoloValidos.Size = New System.Drawing.Size(61, 26)
        Me.cmdSoloValidos.TabIndex = 4
        Me.cmdSoloValidos.Text = "Validos"
        Me.cmdSoloValidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSoloValidos.UseVisualStyleBackColor = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmd_Ayuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(273, 10)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(15, 26)
        Me.cmd_Ayuda.TabIndex = 3
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(241, 10)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(27, 26)
        Me.cmd_Salir.TabIndex = 5
        Me.cmd_Salir.Text = "X"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(829, 62)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 22)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Bandera.TabIndex = 12
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(46, 19)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(350, 22)
        Me.lblTitulo.TabIndex = 9
        Me.lblTitulo.Text = "Añadir nuevo email a  gestión de clientes"
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.frHijo.Controls.Add(Me.txtEmailsSeleccionados)
        Me.frHijo.Controls.Add(Me.chkMarcarTodos)
        Me.frHijo.Controls.Add(Me.cmdCopiarEmails)
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.txtCantidad)
        Me.frHijo.Controls.Add(Me.Label1)
        Me.frHijo.Controls.Add(Me.grid_Clientes)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Location = New System.Drawing.Point(3, 59)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1123, 541)
        Me.frHijo.TabIndex = 3
        '
        'txtEmailsSeleccionados
        '
        Me.txtEmailsSeleccionados.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmailsSeleccionados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailsSeleccionados.Location = New System.Drawing.Point(1058, 10)
        Me.txtEmailsSeleccionados.Name = "txtEmailsSeleccionados"
        Me.txtEmailsSeleccionados.ReadOnly = True
        Me.txtEmailsSeleccionados.Size = New System.Drawing.Size(48, 13)
        Me.txtEmailsSeleccionados.TabIndex = 442
        Me.txtEmailsSeleccionados.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkMarcarTodos
        '
        Me.chkMarcarTodos.AutoSize = True
        Me.chkMarcarTodos.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarcarTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarcarTodos.Location = New System.Drawing.Point(852, 34)
        Me.chkMarcarTodos.Name = "chkMarcarTodos"
        Me.chkMarcarTodos.Size = New System.Drawing.Size(19, 13)
        Me.chkMarcarTodos.TabIndex = 441
        Me.chkMarcarTodos.Text = "Marcar Todos"
        Me.chkMarcarTodos.UseVisualStyleBackColor = True
        '
        'cmdCopiarEmails
        '
        Me.cmdCopiarEmails.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cmdCopiarEmails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCopiarEmails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCopiarEmails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCopiarEmails.Location = New System.Drawing.Point(761, 6)
        Me.cmdCopiarEmails.Name = "cmdCopiarEmails"
        Me.cmdCopiarEmails.Size = New System.Drawing.Size(86, 27)
        Me.cmdCopiarEmails.TabIndex = 1
        Me.cmdCopiarEmails.Text = "Copiar Emails"
        Me.cmdCopiarEmails.UseVisualStyleBackColor = False
        Me.cmdCopiarEmails.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(900, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 13)
        Me.Label2.TabIndex = 440
        Me.Label2.Text = "Seleccionados para enviar"
        '
        'txtCantidad
        '
        Me.txtCantidad.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidad.Location = New System.Drawing.Point(200, 10)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.ReadOnly = True
        Me.txtCantidad.Size = New System.Drawing.Size(48, 13)
        Me.txtCantidad.TabIndex = 441
        Me.txtCantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 13)
        Me.Label1.TabIndex = 403
        Me.Label1.Text = "Registros encontrados en el criterio"
        '
        'grid_Clientes
        '
        Me.grid_Clientes.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.grid_Clientes.AllowUserToAddRows = False
        Me.grid_Clientes.AllowUserToDeleteRows = False
        Me.grid_Clientes.AllowUserToResizeColumns = False
        Me.grid_Clientes.AllowUserToResizeRows = False
        Me.grid_Clientes.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Clientes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grid_Clientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_Clientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoCliente, Me.Nombre, Me.Apellidos, Me.Email, Me.Importe, Me.Visitas, Me.Enviar})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_Clientes.DefaultCellStyle = DataGridViewCellStyle2
        Me.grid_Clientes.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_Clientes.Location = New System.Drawing.Point(8, 32)
        Me.grid_Clientes.Name = "grid_Clientes"
        Me.grid_Clientes.RowHeadersVisible = False
        Me.grid_Clientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_Clientes.Size = New System.Drawing.Size(1105, 497)
        Me.grid_Clientes.TabIndex = 402
        '
        'CodigoCliente
        '
        Me.CodigoCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CodigoCliente.DataPropertyName = "codigocliente"
        Me.CodigoCliente.FillWeight = 60.0!
        Me.CodigoCliente.HeaderText = "Cliente"
        Me.CodigoCliente.Name = "codigocliente"
        Me.CodigoCliente.ReadOnly = True
        '
        'Nombre
        '
        Me.Nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Nombre.DataPropertyName = "Nombre"
        Me.Nombre.FillWeight = 150.0!
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        '
        'Apellidos
        '
        Me.Apellidos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Apellidos.DataPropertyName = "Apellidos"
        Me.Apellidos.FillWeight = 80.0!
        Me.Apellidos.HeaderText = "Apellidos"
        Me.Apellidos.Name = "Apellidos"
        Me.Apellidos.ReadOnly = True
        '
        'Email
        '
        Me.Email.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Email.DataPropertyName = "Email"
        Me.Email.FillWeight = 80.0!
        Me.Email.HeaderText = "Email"
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        '
        'Importe
        '
        Me.Importe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Importe.DataPropertyName = "Importe"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Importe.DefaultCellStyle = DataGridViewCellStyle3
        Me.Importe.FillWeight = 40.0!
        Me.Importe.HeaderText = "Importe"
        Me.Importe.Name = "Importe"
        Me.Importe.ReadOnly = True
        '
        'Visitas
        '
        Me.Visitas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Visitas.DataPropertyName = "visitas"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Visitas.DefaultCellStyle = DataGridViewCellStyle4
        Me.Visitas.FillWeight = 10.0!
        Me.Visitas.HeaderText = "Visitas"
        Me.Visitas.Name = "Visitas"
        Me.Visitas.ReadOnly = True
        '
        'Enviar
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Enviar.DefaultCellStyle = DataGridViewCellStyle5
        Me.Enviar.HeaderText = "Enviar"
        Me.Enviar.Name = "Enviar"
        Me.Enviar.ReadOnly = True
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(9, 536)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1107, 2)
        Me.fr_SeparacionH1.TabIndex = 26
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(1083, 15)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(10, 19)
        Me.BotonAyuda1.TabIndex = 12
        Me.BotonAyuda1.WebAyuda = "https://www.ayuda.example/programas-facturacion.asp"
        '
        'frmListadoClientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1132, 605)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1080, 728)
        Me.Name = "frmListadoClientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listado de Clientes"
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.frListaCorreos.ResumeLayout(False)
        Me.frListaCorreos.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        CType(Me.grid_Clientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents grid_Clientes As System.Windows.Forms.DataGridView
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSoloValidos As System.Windows.Forms.Button
    Friend WithEvents txtEmailsSeleccionados As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdEnviarEmail As System.Windows.Forms.Button
    Friend WithEvents cmdMostrarSeleccionados As System.Windows.Forms.Button
    Friend WithEvents frListaCorreos As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSeleccionados As System.Windows.Forms.TextBox
    Friend WithEvents cmdCopiarEmails As System.Windows.Forms.Button
    Friend WithEvents cmdMostrarTodos As System.Windows.Forms.Button
    Friend WithEvents chkMarcarTodos As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Apellidos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Email As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Importe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Visitas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Enviar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
End Class
