Partial Class frmListadosGenerales
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadosGenerales))
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me._components)
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdFichaTecnica = New System.Windows.Forms.Button()
        Me.lblFichaTecnica = New System.Windows.Forms.Button()
        Me.cmdMascotas = New System.Windows.Forms.Button()
        Me.lblMascotas = New System.Windows.Forms.Button()
        Me.cmdCierreApertura = New System.Windows.Forms.Button()
        Me.lblCierreApertura = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCarteles = New System.Windows.Forms.Button()
        Me.cmdProductosXFechaAlta = New System.Windows.Forms.Button()
        Me.lblProductosXFechaAlta = New System.Windows.Forms.Button()
        Me.cmdEtiquetas = New System.Windows.Forms.Button()
        Me.lblGenClientes = New System.Windows.Forms.Button()
        Me.cmdPackServicios = New System.Windows.Forms.Button()
        Me.cmdCarteles = New System.Windows.Forms.Button()
        Me.lblEmpleados = New System.Windows.Forms.Button()
        Me.lblPackServicios = New System.Windows.Forms.Button()
        Me.cmdObservacionesClientes = New System.Windows.Forms.Button()
        Me.cmdGenClientes = New System.Windows.Forms.Button()
        Me.lblFormasPago = New System.Windows.Forms.Button()
        Me.lblObservacionesClientes = New System.Windows.Forms.Button()
        Me.cmdcontrolhorario = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.lblCumpleaños = New System.Windows.Forms.Button()
        Me.lblBajoMinimo = New System.Windows.Forms.Button()
        Me.cmdBajoMinimo = New System.Windows.Forms.Button()
        Me.cmdEmpleados = New System.Windows.Forms.Button()
        Me.lblcontrolhorario = New System.Windows.Forms.Button()
        Me.lblProveedores = New System.Windows.Forms.Button()
        Me.cmdCumpleaños = New System.Windows.Forms.Button()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.lblEtiquetas = New System.Windows.Forms.Button()
        Me.lblSecciones = New System.Windows.Forms.Button()
        Me.cmdProveedores = New System.Windows.Forms.Button()
        Me.cmdFormasPago = New System.Windows.Forms.Button()
        Me.lblProductos = New System.Windows.Forms.Button()
        Me.lblServicios = New System.Windows.Forms.Button()
        Me.cmdSecciones = New System.Windows.Forms.Button()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.lblInfoNoDatos = New System.Windows.Forms.Label()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.frHijo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'LblInfo_Zoom2
        '
        Me.LblInfo_Zoom2.AutoSize = True
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom2.Location = New System.Drawing.Point(785, 39)
        Me.LblInfo_Zoom2.Name = "LblInfo_Zoom2"
        Me.LblInfo_Zoom2.Size = New System.Drawing.Size(228, 13)
        Me.LblInfo_Zoom2.TabIndex = 15
        Me.LblInfo_Zoom2.Text = "Botones Mediana  Zoom:+   Colores:+  "
        Me.LblInfo_Zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom2.Visible = False
        '
        'lblInfo_bandera
        '
        Me.lblInfo_bandera.AutoSize = True
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo_bandera.Location = New System.Drawing.Point(748, 39)
        Me.lblInfo_bandera.Name = "lblInfo_bandera"
        Me.lblInfo_bandera.Size = New System.Drawing.Size(269, 13)
        Me.lblInfo_bandera.TabIndex = 18
        Me.lblInfo_bandera.Text = "Bandera Español     Botones Pequeña  Zoom:- Colores:-"
        Me.lblInfo_bandera.Visible = False
        '
        'LblInfo_Zoom1
        '
        Me.LblInfo_Zoom1.AutoSize = True
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom1.Location = New System.Drawing.Point(770, 39)
        Me.LblInfo_Zoom1.Name = "LblInfo_Zoom1"
        Me.LblInfo_Zoom1.Size = New System.Drawing.Size(245, 13)
        Me.LblInfo_Zoom1.TabIndex = 14
        Me.LblInfo_Zoom1.Text = "Botones Pequeña  Zoom:+   Colores:+  "
        Me.LblInfo_Zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom1.Visible = False
        '
        'LblInfo_Zoom4
        '
        Me.LblInfo_Zoom4.AutoSize = True
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom4.Location = New System.Drawing.Point(793, 39)
        Me.LblInfo_Zoom4.Name = "LblInfo_Zoom4"
        Me.LblInfo_Zoom4.Size = New System.Drawing.Size(224, 13)
        Me.LblInfo_Zoom4.TabIndex = 17
        Me.LblInfo_Zoom4.Text = "Bandera Inglés  Botones Grande  Zoom:- "
        Me.LblInfo_Zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom4.Visible = False
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.frHijo.Controls.Add(Me.GroupBox1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Location = New System.Drawing.Point(0, 68)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(1017, 598)
        Me.frHijo.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdFichaTecnica)
        Me.GroupBox1.Controls.Add(Me.lblFichaTecnica)
        Me.GroupBox1.Controls.Add(Me.cmdMascotas)
        Me.GroupBox1.Controls.Add(Me.lblMascotas)
        Me.GroupBox1.Controls.Add(Me.cmdCierreApertura)
        Me.GroupBox1.Controls.Add(Me.lblCierreApertura)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblCarteles)
        Me.GroupBox1.Controls.Add(Me.cmdProductosXFechaAlta)
        Me.GroupBox1.Controls.Add(Me.lblProductosXFechaAlta)
        Me.GroupBox1.Controls.Add(Me.cmdEtiquetas)
        Me.GroupBox1.Controls.Add(Me.lblGenClientes)
        Me.GroupBox1.Controls.Add(Me.cmdPackServicios)
        Me.GroupBox1.Controls.Add(Me.cmdCarteles)
        Me.GroupBox1.Controls.Add(Me.lblEmpleados)
        Me.GroupBox1.Controls.Add(Me.lblPackServicios)
        Me.GroupBox1.Controls.Add(Me.cmdObservacionesClientes)
        Me.GroupBox1.Controls.Add(Me.cmdGenClientes)
        Me.GroupBox1.Controls.Add(Me.lblFormasPago)
        Me.GroupBox1.Controls.Add(Me.lblObservacionesClientes)
        Me.GroupBox1.Controls.Add(Me.cmdcontrolhorario)
        Me.GroupBox1.Controls.Add(Me.cmdProductos)
        Me.GroupBox1.Controls.Add(Me.lblCumpleaños)
        Me.GroupBox1.Controls.Add(Me.lblBajoMinimo)
        Me.GroupBox1.Controls.Add(Me.cmdBajoMinimo)
        Me.GroupBox1.Controls.Add(Me.cmdEmpleados)
        Me.GroupBox1.Controls.Add(Me.lblcontrolhorario)
        Me.GroupBox1.Controls.Add(Me.lblProveedores)
        Me.GroupBox1.Controls.Add(Me.cmdCumpleaños)
        Me.GroupBox1.Controls.Add(Me.cmdServicios)
        Me.GroupBox1.Controls.Add(Me.lblEtiquetas)
        Me.GroupBox1.Controls.Add(Me.lblSecciones)
        Me.GroupBox1.Controls.Add(Me.cmdProveedores)
        Me.GroupBox1.Controls.Add(Me.cmdFormasPago)
        Me.GroupBox1.Controls.Add(Me.lblProductos)
        Me.GroupBox1.Controls.Add(Me.lblServicios)
        Me.GroupBox1.Controls.Add(Me.cmdSecciones)
        Me.GroupBox1.Location = New System.Drawing.Point(166, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(684, 465)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        '
        'cmdFichaTecnica
        '
        Me.cmdFichaTecnica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdFichaTecnica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFichaTecnica.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFichaTecnica.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFichaTecnica.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFichaTecnica.Location = New System.Drawing.Point(385, 422)
        Me.cmdFichaTecnica.Name = "cmdFichaTecnica"
        Me.cmdFichaTecnica.Size = New System.Drawing.Size(279, 37)
        Me.cmdFichaTecnica.TabIndex = 54
        Me.cmdFichaTecnica.Text = "Ficha Técnica"
        Me.cmdFichaTecnica.UseVisualStyleBackColor = False
        '
        'lblFichaTecnica
        '
        Me.lblFichaTecnica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblFichaTecnica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFichaTecnica.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFichaTecnica.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblFichaTecnica.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFichaTecnica.Location = New System.Drawing.Point(349, 422)
        Me.lblFichaTecnica.Name = "lblFichaTecnica"
        Me.lblFichaTecnica.Size = New System.Drawing.Size(37, 37)
        Me.lblFichaTecnica.TabIndex = 55
        Me.lblFichaTecnica.Text = "14"
        Me.lblFichaTecnica.UseVisualStyleBackColor = False
        '
        'cmdMascotas
        '
        Me.cmdMascotas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdMascotas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMascotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMascotas.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdMascotas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMascotas.Location = New System.Drawing.Point(385, 381)
        Me.cmdMascotas.Name = "cmdMascotas"
        Me.cmdMascotas.Size = New System.Drawing.Size(279, 37)
        Me.cmdMascotas.TabIndex = 52
        Me.cmdMascotas.Text = "Mascotas"
        Me.cmdMascotas.UseVisualStyleBackColor = False
        Me.cmdMascotas.Visible = False
        '
        'lblMascotas
        '
        Me.lblMascotas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMascotas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMascotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMascotas.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMascotas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMascotas.Location = New System.Drawing.Point(349, 381)
        Me.lblMascotas.Name = "lblMascotas"
        Me.lblMascotas.Size = New System.Drawing.Size(37, 37)
        Me.lblMascotas.TabIndex = 53
        Me.lblMascotas.Text = "13"
        Me.lblMascotas.UseVisualStyleBackColor = False
        Me.lblMascotas.Visible = False
        '
        'cmdCierreApertura
        '
        Me.cmdCierreApertura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdCierreApertura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCierreApertura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCierreApertura.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCierreApertura.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCierreApertura.Location = New System.Drawing.Point(385, 53)
        Me.cmdCierreApertura.Name = "cmdCierreApertura"
        Me.cmdCierreApertura.Size = New System.Drawing.Size(279, 37)
        Me.cmdCierreApertura.TabIndex = 50
        Me.cmdCierreApertura.Text = "Cierre Apertura"
        Me.cmdCierreApertura.UseVisualStyleBackColor = False
        '
        'lblCierreApertura
        '
        Me.lblCierreApertura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCierreApertura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCierreApertura.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCierreApertura.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCierreApertura.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCierreApertura.Location = New System.Drawing.Point(349, 53)
        Me.lblCierreApertura.Name = "lblCierreApertura"
        Me.lblCierreApertura.Size = New System.Drawing.Size(37, 37)
        Me.lblCierreApertura.TabIndex = 51
        Me.lblCierreApertura.Text = "10"
        Me.lblCierreApertura.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(648, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Principal"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCarteles
        '
        Me.lblCarteles.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCarteles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCarteles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCarteles.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCarteles.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCarteles.Location = New System.Drawing.Point(349, 258)
        Me.lblCarteles.Name = "lblCarteles"
        Me.lblCarteles.Size = New System.Drawing.Size(37, 37)
        Me.lblCarteles.TabIndex = 49
        Me.lblCarteles.Text = "9"
        Me.lblCarteles.UseVisualStyleBackColor = False
        Me.lblCarteles.Visible = False
        '
        'cmdProductosXFechaAlta
        '
        Me.cmdProductosXFechaAlta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdProductosXFechaAlta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductosXFechaAlta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductosXFechaAlta.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdProductosXFechaAlta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProductosXFechaAlta.Location = New System.Drawing.Point(55, 217)
        Me.cmdProductosXFechaAlta.Name = "cmdProductosXFechaAlta"
        Me.cmdProductosXFechaAlta.Size = New System.Drawing.Size(279, 37)
        Me.cmdProductosXFechaAlta.TabIndex = 31
        Me.cmdProductosXFechaAlta.Text = "Productos Por Fecha Alta"
        Me.cmdProductosXFechaAlta.UseVisualStyleBackColor = False
        '
        'lblProductosXFechaAlta
        '
        Me.lblProductosXFechaAlta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblProductosXFechaAlta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductosXFechaAlta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductosXFechaAlta.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblProductosXFechaAlta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductosXFechaAlta.Location = New System.Drawing.Point(19, 217)
        Me.lblProductosXFechaAlta.Name = "lblProductosXFechaAlta"
        Me.lblProductosXFechaAlta.Size = New System.Drawing.Size(37, 37)
        Me.lblProductosXFechaAlta.TabIndex = 48
        Me.lblProductosXFechaAlta.Text = "1e"
        Me.lblProductosXFechaAlta.UseVisualStyleBackColor = False
        '
        'cmdEtiquetas
        '
        Me.cmdEtiquetas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdEtiquetas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEtiquetas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEtiquetas.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdEtiquetas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEtiquetas.Location = New System.Drawing.Point(55, 340)
        Me.cmdEtiquetas.Name = "cmdEtiquetas"
        Me.cmdEtiquetas.Size = New System.Drawing.Size(279, 37)
        Me.cmdEtiquetas.TabIndex = 30
        Me.cmdEtiquetas.Text = "Etiquetas"
        Me.cmdEtiquetas.UseVisualStyleBackColor = False
        '
        'lblGenClientes
        '
        Me.lblGenClientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblGenClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGenClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGenClientes.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblGenClientes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGenClientes.Location = New System.Drawing.Point(19, 53)
        Me.lblGenClientes.Name = "lblGenClientes"
        Me.lblGenClientes.Size = New System.Drawing.Size(37, 37)
        Me.lblGenClientes.TabIndex = 35
        Me.lblGenClientes.Text = "&& 1$"
        Me.lblGenClientes.UseVisualStyleBackColor = False
        '
        'cmdPackServicios
        '
        Me.cmdPackServicios.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdPackServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPackServicios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPackServicios.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPackServicios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPackServicios.Location = New System.Drawing.Point(385, 340)
        Me.cmdPackServicios.Name = "cmdPackServicios"
        Me.cmdPackServicios.Size = New System.Drawing.Size(279, 37)
        Me.cmdPackServicios.TabIndex = 12
        Me.cmdPackServicios.Text = "Pack Servicios"
        Me.cmdPackServicios.UseVisualStyleBackColor = False
        '
        'cmdCarteles
        '
        Me.cmdCarteles.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdCarteles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCarteles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCarteles.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCarteles.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCarteles.Location = New System.Drawing.Point(385, 258)
        Me.cmdCarteles.Name = "cmdCarteles"
        Me.cmdCarteles.Size = New System.Drawing.Size(279, 37)
        Me.cmdCarteles.TabIndex = 28
        Me.cmdCarteles.Text = "Carteles"
        Me.cmdCarteles.UseVisualStyleBackColor = False
        Me.cmdCarteles.Visible = False
        '
        'lblEmpleados
        '
        Me.lblEmpleados.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEmpleados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpleados.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblEmpleados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEmpleados.Location = New System.Drawing.Point(19, 94)
        Me.lblEmpleados.Name = "lblEmpleados"
        Me.lblEmpleados.Size = New System.Drawing.Size(37, 37)
        Me.lblEmpleados.TabIndex = 36
        Me.lblEmpleados.Text = "&& 2$"
        Me.lblEmpleados.UseVisualStyleBackColor = False
        '
        'lblPackServicios
        '
        Me.lblPackServicios.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblPackServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPackServicios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackServicios.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPackServicios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPackServicios.Location = New System.Drawing.Point(349, 340)
        Me.lblPackServicios.Name = "lblPackServicios"
        Me.lblPackServicios.Size = New System.Drawing.Size(37, 37)
        Me.lblPackServicios.TabIndex = 38
        Me.lblPackServicios.Text = "&& 2C"
        Me.lblPackServicios.UseVisualStyleBackColor = False
        '
        'cmdObservacionesClientes
        '
        Me.cmdObservacionesClientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdObservacionesClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdObservacionesClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdObservacionesClientes.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdObservacionesClientes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdObservacionesClientes.Location = New System.Drawing.Point(385, 217)
        Me.cmdObservacionesClientes.Name = "cmdObservacionesClientes"
        Me.cmdObservacionesClientes.Size = New System.Drawing.Size(279, 37)
        Me.cmdObservacionesClientes.TabIndex = 27
        Me.cmdObservacionesClientes.Text = "Observaciones Clientes"
        Me.cmdObservacionesClientes.UseVisualStyleBackColor = False
        '
        'cmdGenClientes
        '
        Me.cmdGenClientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdGenClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGenClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGenClientes.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdGenClientes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGenClientes.Location = New System.Drawing.Point(55, 53)
        Me.cmdGenClientes.Name = "cmdGenClientes"
        Me.cmdGenClientes.Size = New System.Drawing.Size(279, 37)
        Me.cmdGenClientes.TabIndex = 2
        Me.cmdGenClientes.Text = "Gen Clientes"
        Me.cmdGenClientes.UseVisualStyleBackColor = False
        '
        'lblFormasPago
        '
        Me.lblFormasPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFormasPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormasPago.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblFormasPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFormasPago.Location = New System.Drawing.Point(19, 135)
        Me.lblFormasPago.Name = "lblFormasPago"
        Me.lblFormasPago.Size = New System.Drawing.Size(37, 37)
        Me.lblFormasPago.TabIndex = 37
        Me.lblFormasPago.Text = "&& 3$"
        Me.lblFormasPago.UseVisualStyleBackColor = False
        '
        'lblObservacionesClientes
        '
        Me.lblObservacionesClientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblObservacionesClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblObservacionesClientes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObservacionesClientes.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblObservacionesClientes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblObservacionesClientes.Location = New System.Drawing.Point(349, 217)
        Me.lblObservacionesClientes.Name = "lblObservacionesClientes"
        Me.lblObservacionesClientes.Size = New System.Drawing.Size(37, 37)
        Me.lblObservacionesClientes.TabIndex = 47
        Me.lblObservacionesClientes.Text = "1C"
        Me.lblObservacionesClientes.UseVisualStyleBackColor = False
        '
        'cmdcontrolhorario
        '
        Me.cmdcontrolhorario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdcontrolhorario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdcontrolhorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcontrolhorario.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdcontrolhorario.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdcontrolhorario.Location = New System.Drawing.Point(55, 299)
        Me.cmdcontrolhorario.Name = "cmdcontrolhorario"
        Me.cmdcontrolhorario.Size = New System.Drawing.Size(279, 37)
        Me.cmdcontrolhorario.TabIndex = 15
        Me.cmdcontrolhorario.Text = "Control Horario"
        Me.cmdcontrolhorario.UseVisualStyleBackColor = False
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdProductos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProductos.Location = New System.Drawing.Point(55, 176)
        Me.cmdProductos.Name = "cmdProductos"
        Me.cmdProductos.Size = New System.Drawing.Size(279, 37)
        Me.cmdProductos.TabIndex = 3
        Me.cmdProductos.Text = "Productos"
        Me.cmdProductos.UseVisualStyleBackColor = False
        '
        'lblCumpleaños
        '
        Me.lblCumpleaños.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCumpleaños.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCumpleaños.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCumpleaños.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCumpleaños.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCumpleaños.Location = New System.Drawing.Point(19, 258)
        Me.lblCumpleaños.Name = "lblCumpleaños"
        Me.lblCumpleaños.Size = New System.Drawing.Size(37, 37)
        Me.lblCumpleaños.TabIndex = 39
        Me.lblCumpleaños.Text = "&& 4$"
        Me.lblCumpleaños.UseVisualStyleBackColor = False
        '
        'lblBajoMinimo
        '
        Me.lblBajoMinimo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBajoMinimo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBajoMinimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBajoMinimo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblBajoMinimo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBajoMinimo.Location = New System.Drawing.Point(349, 176)
        Me.lblBajoMinimo.Name = "lblBajoMinimo"
        Me.lblBajoMinimo.Size = New System.Drawing.Size(37, 37)
        Me.lblBajoMinimo.TabIndex = 46
        Me.lblBajoMinimo.Text = "18"
        Me.lblBajoMinimo.UseVisualStyleBackColor = False
        '
        'cmdBajoMinimo
        '
        Me.cmdBajoMinimo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdBajoMinimo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBajoMinimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBajoMinimo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBajoMinimo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBajoMinimo.Location = New System.Drawing.Point(385, 176)
        Me.cmdBajoMinimo.Name = "cmdBajoMinimo"
        Me.cmdBajoMinimo.Size = New System.Drawing.Size(279, 37)
        Me.cmdBajoMinimo.TabIndex = 13
        Me.cmdBajoMinimo.Text = "Bajo Mínimo"
        Me.cmdBajoMinimo.UseVisualStyleBackColor = False
        '
        'cmdEmpleados
        '
        Me.cmdEmpleados.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpleados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpleados.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdEmpleados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEmpleados.Location = New System.Drawing.Point(55, 94)
        Me.cmdEmpleados.Name = "cmdEmpleados"
        Me.cmdEmpleados.Size = New System.Drawing.Size(279, 37)
        Me.cmdEmpleados.TabIndex = 4
        Me.cmdEmpleados.Text = "Empleados"
        Me.cmdEmpleados.UseVisualStyleBackColor = False
        '
        'lblcontrolhorario
        '
        Me.lblcontrolhorario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblcontrolhorario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblcontrolhorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcontrolhorario.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblcontrolhorario.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblcontrolhorario.Location = New System.Drawing.Point(19, 299)
        Me.lblcontrolhorario.Name = "lblcontrolhorario"
        Me.lblcontrolhorario.Size = New System.Drawing.Size(37, 37)
        Me.lblcontrolhorario.TabIndex = 40
        Me.lblcontrolhorario.Text = "&& 5$"
        Me.lblcontrolhorario.UseVisualStyleBackColor = False
        '
        'lblProveedores
        '
        Me.lblProveedores.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProveedores.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProveedores.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblProveedores.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProveedores.Location = New System.Drawing.Point(349, 135)
        Me.lblProveedores.Name = "lblProveedores"
        Me.lblProveedores.Size = New System.Drawing.Size(37, 37)
        Me.lblProveedores.TabIndex = 45
        Me.lblProveedores.Text = "17"
        Me.lblProveedores.UseVisualStyleBackColor = False
        '
        'cmdCumpleaños
        '
        Me.cmdCumpleaños.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdCumpleaños.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCumpleaños.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCumpleaños.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCumpleaños.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCumpleaños.Location = New System.Drawing.Point(55, 258)
        Me.cmdCumpleaños.Name = "cmdCumpleaños"
        Me.cmdCumpleaños.Size = New System.Drawing.Size(279, 37)
        Me.cmdCumpleaños.TabIndex = 10
        Me.cmdCumpleaños.Text = "Cumpleaños"
        Me.cmdCumpleaños.UseVisualStyleBackColor = False
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdServicios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdServicios.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdServicios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdServicios.Location = New System.Drawing.Point(385, 299)
        Me.cmdServicios.Name = "cmdServicios"
        Me.cmdServicios.Size = New System.Drawing.Size(279, 37)
        Me.cmdServicios.TabIndex = 5
        Me.cmdServicios.Text = "Servicios"
        Me.cmdServicios.UseVisualStyleBackColor = False
        '
        'lblEtiquetas
        '
        Me.lblEtiquetas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblEtiquetas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEtiquetas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEtiquetas.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblEtiquetas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEtiquetas.Location = New System.Drawing.Point(19, 340)
        Me.lblEtiquetas.Name = "lblEtiquetas"
        Me.lblEtiquetas.Size = New System.Drawing.Size(37, 37)
        Me.lblEtiquetas.TabIndex = 41
        Me.lblEtiquetas.Text = "&&"
        Me.lblEtiquetas.UseVisualStyleBackColor = False
        '
        'lblSecciones
        '
        Me.lblSecciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecciones.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblSecciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecciones.Location = New System.Drawing.Point(349, 94)
        Me.lblSecciones.Name = "lblSecciones"
        Me.lblSecciones.Size = New System.Drawing.Size(37, 37)
        Me.lblSecciones.TabIndex = 44
        Me.lblSecciones.Text = "!4"
        Me.lblSecciones.UseVisualStyleBackColor = False
        '
        'cmdProveedores
        '
        Me.cmdProveedores.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProveedores.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProveedores.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdProveedores.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProveedores.Location = New System.Drawing.Point(385, 135)
        Me.cmdProveedores.Name = "cmdProveedores"
        Me.cmdProveedores.Size = New System.Drawing.Size(279, 37)
        Me.cmdProveedores.TabIndex = 9
        Me.cmdProveedores.Text = "Proveedores"
        Me.cmdProveedores.UseVisualStyleBackColor = False
        '
        'cmdFormasPago
        '
        Me.cmdFormasPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdFormasPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFormasPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFormasPago.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFormasPago.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFormasPago.Location = New System.Drawing.Point(55, 135)
        Me.cmdFormasPago.Name = "cmdFormasPago"
        Me.cmdFormasPago.Size = New System.Drawing.Size(279, 37)
        Me.cmdFormasPago.TabIndex = 6
        Me.cmdFormasPago.Text = "Formas Pago"
        Me.cmdFormasPago.UseVisualStyleBackColor = False
        '
        'lblProductos
        '
        Me.lblProductos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblProductos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductos.Location = New System.Drawing.Point(19, 176)
        Me.lblProductos.Name = "lblProductos"
        Me.lblProductos.Size = New System.Drawing.Size(37, 37)
        Me.lblProductos.TabIndex = 42
        Me.lblProductos.Text = "1%"
        Me.lblProductos.UseVisualStyleBackColor = False
        '
        'lblServicios
        '
        Me.lblServicios.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblServicios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServicios.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblServicios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblServicios.Location = New System.Drawing.Point(349, 299)
        Me.lblServicios.Name = "lblServicios"
        Me.lblServicios.Size = New System.Drawing.Size(37, 37)
        Me.lblServicios.TabIndex = 43
        Me.lblServicios.Text = "5C"
        Me.lblServicios.UseVisualStyleBackColor = False
        '
        'cmdSecciones
        '
        Me.cmdSecciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSecciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSecciones.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSecciones.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSecciones.Location = New System.Drawing.Point(385, 94)
        Me.cmdSecciones.Name = "cmdSecciones"
        Me.cmdSecciones.Size = New System.Drawing.Size(279, 37)
        Me.cmdSecciones.TabIndex = 7
        Me.cmdSecciones.Text = "Secciones"
        Me.cmdSecciones.UseVisualStyleBackColor = False
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 0)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(1015, 1)
        Me.fr_SeparacionH1.TabIndex = 1
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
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
        Me.fr_cabecera.Location = New System.Drawing.Point(0, -3)
        Me.fr_cabecera.Name = "fr_cabecera"
        Me.fr_cabecera.Size = New System.Drawing.Size(1016, 741)
        Me.fr_cabecera.TabIndex = 2
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        Me.Frame4.Location = New System.Drawing.Point(909, 3)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(69, 17)
        Me.Frame4.TabIndex = 19
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbIdiomas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.ItemHeight = 16
        Me.lbIdiomas.Items.AddRange(New Object() {"&& 6$", "&& .", "&& 7&& .", "&& 8&& .", "&& 9&& .", "&& 10&& .", "&& 11&& ."})
        Me.lbIdiomas.Location = New System.Drawing.Point(0, 24)
        Me.lbIdiomas.Name = "lbIdiomas"
        Me.lbIdiomas.Size = New System.Drawing.Size(91, 96)
        Me.lbIdiomas.TabIndex = 10
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        Me.fr_Zoom4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom4.Location = New System.Drawing.Point(52, 0)
        Me.fr_Zoom4.Name = "fr_Zoom4"
        Me.fr_Zoom4.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom4.TabIndex = 9
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        Me.fr_Zoom4.Visible = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        Me.fr_Zoom3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom3.Location = New System.Drawing.Point(35, 0)
        Me.fr_Zoom3.Name = "fr_Zoom3"
        Me.fr_Zoom3.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom3.TabIndex = 8
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        Me.fr_Zoom3.Visible = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.fr_Zoom2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom2.Location = New System.Drawing.Point(17, 0)
        Me.fr_Zoom2.Name = "fr_Zoom2"
        Me.fr_Zoom2.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom2.TabIndex = 7
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        Me.fr_Zoom2.Visible = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        Me.fr_Zoom1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fr_Zoom1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fr_Zoom1.Location = New System.Drawing.Point(0, 0)
        Me.fr_Zoom1.Name = "fr_Zoom1"
        Me.fr_Zoom1.Size = New System.Drawing.Size(16, 16)
        Me.fr_Zoom1.TabIndex = 6
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        Me.fr_Zoom1.Visible = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(7, 3)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(87, 61)
        Me.ImagenTitulo.TabIndex = 13
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.lblInfoNoDatos)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(1, 668)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1014, 65)
        Me.fr_botones.TabIndex = 12
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(20, 8)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(60, 50)
        Me.BotonAyuda1.TabIndex = 3
        Me.BotonAyuda1.WebAyuda = Nothing
        '
        'lblInfoNoDatos
        '
        Me.lblInfoNoDatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoNoDatos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoNoDatos.Location = New System.Drawing.Point(78, 3)
        Me.lblInfoNoDatos.Name = "lblInfoNoDatos"
        Me.lblInfoNoDatos.Size = New System.Drawing.Size(812, 58)
        Me.lblInfoNoDatos.TabIndex = 2
        Me.lblInfoNoDatos.Text = "SIN DATOS"
        Me.lblInfoNoDatos.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInfoNoDatos.Visible = False
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Ayuda.Image = CType(resources.GetObject("cmd_Ayuda.Image"), System.Drawing.Image)
        Me.cmd_Ayuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Ayuda.Location = New System.Drawing.Point(79, 9)
        Me.cmd_Ayuda.Name = "cmd_Ayuda"
        Me.cmd_Ayuda.Size = New System.Drawing.Size(79, 81)
        Me.cmd_Ayuda.TabIndex = 1
        Me.cmd_Ayuda.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        Me.cmd_Ayuda.Visible = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(914, 8)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(89, 50)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(986, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(23, 18)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 10
        Me.Bandera.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(100, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(266, 29)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "Principal"
        '
        'LblInfo_Zoom3
        '
        Me.LblInfo_Zoom3.AutoSize = True
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblInfo_Zoom3.Location = New System.Drawing.Point(802, 39)
        Me.LblInfo_Zoom3.Name = "LblInfo_Zoom3"
        Me.LblInfo_Zoom3.Size = New System.Drawing.Size(211, 13)
        Me.LblInfo_Zoom3.TabIndex = 16
        Me.LblInfo_Zoom3.Text = "Botones Multipropósito  Zoom:-   Colores:-  "
        Me.LblInfo_Zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo_Zoom3.Visible = False
        '
        'frmListadosGenerales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frmListadosGenerales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Principal"
        Me.frHijo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.fr_botones.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
