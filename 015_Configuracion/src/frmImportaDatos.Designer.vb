Imports Helpers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmImportaDatos
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaDatos))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.cmdProductos = New System.Windows.Forms.Button()
        Me.cmdClientes = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.selArchivo = New System.Windows.Forms.OpenFileDialog()
        Me.fr_SeparacionH2 = New System.Windows.Forms.Panel()
        Me.fr_cabecera.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Location = New System.Drawing.Point(NumberTable.GetInt32(6404), NumberTable.GetInt32(6408))
        Me.fr_cabecera.Name = StringTable.GetString(11763)
        Me.fr_cabecera.Size = New System.Drawing.Size(NumberTable.GetInt32(6412), NumberTable.GetInt32(6416))
        Me.fr_cabecera.TabIndex = NumberTable.GetInt32(6420)
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(6424), CType(NumberTable.GetInt32(6428), System.Drawing.FontStyle), CType(NumberTable.GetInt32(6432), System.Drawing.GraphicsUnit), CByte(NumberTable.GetInt32(6436)))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(6440), NumberTable.GetInt32(6444), NumberTable.GetInt32(6448))
        Me.lblTitulo.Location = New System.Drawing.Point(NumberTable.GetInt32(6452), NumberTable.GetInt32(6456))
        Me.lblTitulo.Name = StringTable.GetString(3175)
        Me.lblTitulo.Size = New System.Drawing.Size(NumberTable.GetInt32(6460), NumberTable.GetInt32(6464))
        Me.lblTitulo.TabIndex = NumberTable.GetInt32(6468)
        Me.lblTitulo.Text = StringTable.GetString(7960)
        Me.lblTitulo.TextAlign = CType(NumberTable.GetInt32(6472), System.Drawing.ContentAlignment)
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = CType(NumberTable.GetInt32(6476), System.Windows.Forms.FlatStyle)
        Me.ImagenTitulo.Image = CType(resources.GetObject(StringTable.GetString(11786)), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = CType(NumberTable.GetInt32(6480), System.Windows.Forms.ImeMode)
        Me.ImagenTitulo.Location = New System.Drawing.Point(NumberTable.GetInt32(6484), NumberTable.GetInt32(6488))
        Me.ImagenTitulo.Name = StringTable.GetString(11823)
        Me.ImagenTitulo.Size = New System.Drawing.Size(NumberTable.GetInt32(6492), NumberTable.GetInt32(6496))
        Me.ImagenTitulo.TabIndex = NumberTable.GetInt32(6500)
        Me.ImagenTitulo.UseVisualStyleBackColor = NumberTable.GetInt32(6504) <> 0
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(6508), NumberTable.GetInt32(6512), NumberTable.GetInt32(6516))
        Me.fr_botones.Controls.Add(Me.fr_SeparacionH2)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Location = New System.Drawing.Point(NumberTable.GetInt32(6520), NumberTable.GetInt32(6524))
        Me.fr_botones.Name = StringTable.GetString(11848)
        Me.fr_botones.Size = New System.Drawing.Size(NumberTable.GetInt32(6528), NumberTable.GetInt32(6532))
        Me.fr_botones.TabIndex = NumberTable.GetInt32(6536)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(6540), NumberTable.GetInt32(6544), NumberTable.GetInt32(6548))
        Me.cmd_Salir.FlatStyle = CType(NumberTable.GetInt32(6552), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.GetString(532)), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = CType(NumberTable.GetInt32(6556), System.Drawing.ContentAlignment)
        Me.cmd_Salir.ImeMode = CType(NumberTable.GetInt32(6560), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(NumberTable.GetInt32(6564), NumberTable.GetInt32(6568))
        Me.cmd_Salir.Name = StringTable.GetString(563)
        Me.cmd_Salir.Size = New System.Drawing.Size(NumberTable.GetInt32(6572), NumberTable.GetInt32(6576))
        Me.cmd_Salir.TabIndex = NumberTable.GetInt32(6580)
        Me.cmd_Salir.Text = StringTable.GetString(582)
        Me.cmd_Salir.TextAlign = CType(NumberTable.GetInt32(6584), System.Drawing.ContentAlignment)
        Me.cmd_Salir.UseVisualStyleBackColor = NumberTable.GetInt32(6588) <> 0
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject(StringTable.GetString(3237)), System.Drawing.Image)
        Me.Bandera.ImeMode = CType(NumberTable.GetInt32(6592), System.Windows.Forms.ImeMode)
        Me.Bandera.Location = New System.Drawing.Point(NumberTable.GetInt32(6596), NumberTable.GetInt32(6600))
        Me.Bandera.Name = StringTable.GetString(3264)
        Me.Bandera.Size = New System.Drawing.Size(NumberTable.GetInt32(6604), NumberTable.GetInt32(6608))
        Me.Bandera.SizeMode = CType(NumberTable.GetInt32(6612), System.Windows.Forms.PictureBoxSizeMode)
        Me.Bandera.TabIndex = NumberTable.GetInt32(6616)
        Me.Bandera.TabStop = NumberTable.GetInt32(6620) <> 0
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(6624), NumberTable.GetInt32(6628), NumberTable.GetInt32(6632))
        Me.frHijo.Controls.Add(Me.Label2)
        Me.frHijo.Controls.Add(Me.Panel4)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Location = New System.Drawing.Point(NumberTable.GetInt32(6636), NumberTable.GetInt32(6640))
        Me.frHijo.Name = StringTable.GetString(11869)
        Me.frHijo.Size = New System.Drawing.Size(NumberTable.GetInt32(6644), NumberTable.GetInt32(6648))
        Me.frHijo.TabIndex = NumberTable.GetInt32(6652)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(6656), CType(NumberTable.GetInt32(6660), System.Drawing.FontStyle), CType(NumberTable.GetInt32(6664), System.Drawing.GraphicsUnit), CByte(NumberTable.GetInt32(6668)))
        Me.Label2.Location = New System.Drawing.Point(NumberTable.GetInt32(6672), NumberTable.GetInt32(6676))
        Me.Label2.Name = StringTable.GetString(373)
        Me.Label2.Size = New System.Drawing.Size(NumberTable.GetInt32(6680), NumberTable.GetInt32(6684))
        Me.Label2.TabIndex = NumberTable.GetInt32(6688)
        Me.Label2.Text = StringTable.GetString(11882)
        Me.Label2.TextAlign = CType(NumberTable.GetInt32(6692), System.Drawing.ContentAlignment)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(6696), NumberTable.GetInt32(6700), NumberTable.GetInt32(6704))
        Me.Panel4.Controls.Add(Me.cmdServicios)
        Me.Panel4.Controls.Add(Me.cmdProductos)
        Me.Panel4.Controls.Add(Me.cmdClientes)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(NumberTable.GetInt32(6708), NumberTable.GetInt32(6712))
        Me.Panel4.Name = StringTable.GetString(7816)
        Me.Panel4.Size = New System.Drawing.Size(NumberTable.GetInt32(6716), NumberTable.GetInt32(6720))
        Me.Panel4.TabIndex = NumberTable.GetInt32(6724)
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.White
        Me.cmdServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdServicios.FlatStyle = CType(NumberTable.GetInt32(6728), System.Windows.Forms.FlatStyle)
        Me.cmdServicios.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(6732), CType(NumberTable.GetInt32(6736), System.Drawing.FontStyle), CType(NumberTable.GetInt32(6740), System.Drawing.GraphicsUnit), CByte(NumberTable.GetInt32(6744)))
        Me.cmdServicios.ForeColor = System.Drawing.Color.Black
        Me.cmdServicios.Image = CType(resources.GetObject(StringTable.GetString(11989)), System.Drawing.Image)
        Me.cmdServicios.ImageAlign = CType(NumberTable.GetInt32(6748), System.Drawing.ContentAlignment)
        Me.cmdServicios.Location = New System.Drawing.Point(NumberTable.GetInt32(6752), NumberTable.GetInt32(6756))
        Me.cmdServicios.Name = StringTable.GetString(12026)
        Me.cmdServicios.Size = New System.Drawing.Size(NumberTable.GetInt32(6760), NumberTable.GetInt32(6764))
        Me.cmdServicios.TabIndex = NumberTable.GetInt32(6768)
        Me.cmdServicios.Text = StringTable.GetString(7116)
        Me.cmdServicios.UseVisualStyleBackColor = NumberTable.GetInt32(6772) <> 0
        '
        'cmdProductos
        '
        Me.cmdProductos.BackColor = System.Drawing.Color.White
        Me.cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdProductos.FlatStyle = CType(NumberTable.GetInt32(6776), System.Windows.Forms.FlatStyle)
        Me.cmdProductos.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(6780), CType(NumberTable.GetInt32(6784), System.Drawing.FontStyle), CType(NumberTable.GetInt32(6788), System.Drawing.GraphicsUnit), CByte(NumberTable.GetInt32(6792)))
        Me.cmdProductos.ForeColor = System.Drawing.Color.Black
        Me.cmdProductos.Image = CType(resources.GetObject(StringTable.GetString(12051)), System.Drawing.Image)
        Me.cmdProductos.ImageAlign = CType(NumberTable.GetInt32(6796), System.Drawing.ContentAlignment)
        Me.cmdProductos.Location = New System.Drawing.Point(NumberTable.GetInt32(6800), NumberTable.GetInt32(6804))
        Me.cmdProductos.Name = StringTable.GetString(12088)
        Me.cmdProductos.Size = New System.Drawing.Size(NumberTable.GetInt32(6808), NumberTable.GetInt32(6812))
        Me.cmdProductos.TabIndex = NumberTable.GetInt32(6816)
        Me.cmdProductos.Text = StringTable.GetString(5857)
        Me.cmdProductos.UseVisualStyleBackColor = NumberTable.GetInt32(6820) <> 0
        '
        'cmdClientes
        '
        Me.cmdClientes.BackColor = System.Drawing.Color.White
        Me.cmdClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdClientes.FlatStyle = CType(NumberTable.GetInt32(6824), System.Windows.Forms.FlatStyle)
        Me.cmdClientes.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(6828), CType(NumberTable.GetInt32(6832), System.Drawing.FontStyle), CType(NumberTable.GetInt32(6836), System.Drawing.GraphicsUnit), CByte(NumberTable.GetInt32(6840)))
        Me.cmdClientes.ForeColor = System.Drawing.Color.Black
        Me.cmdClientes.Image = CType(resources.GetObject(StringTable.GetString(12113)), System.Drawing.Image)
        Me.cmdClientes.ImageAlign = CType(NumberTable.GetInt32(6844), System.Drawing.ContentAlignment)
        Me.cmdClientes.Location = New System.Drawing.Point(NumberTable.GetInt32(6848), NumberTable.GetInt32(6852))
        Me.cmdClientes.Name = StringTable.GetString(12148)
        Me.cmdClientes.Size = New System.Drawing.Size(NumberTable.GetInt32(6856), NumberTable.GetInt32(6860))
        Me.cmdClientes.TabIndex = NumberTable.GetInt32(6864)
        Me.cmdClientes.Text = StringTable.GetString(3983)
        Me.cmdClientes.UseVisualStyleBackColor = NumberTable.GetInt32(6868) <> 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(6872), CType(NumberTable.GetInt32(6876), System.Drawing.FontStyle), CType(NumberTable.GetInt32(6880), System.Drawing.GraphicsUnit), CByte(NumberTable.GetInt32(6884)))
        Me.Label1.Location = New System.Drawing.Point(NumberTable.GetInt32(6888), NumberTable.GetInt32(6892))
        Me.Label1.Name = StringTable.GetString(593)
        Me.Label1.Size = New System.Drawing.Size(NumberTable.GetInt32(6896), NumberTable.GetInt32(6900))
        Me.Label1.TabIndex = NumberTable.GetInt32(6904)
        Me.Label1.Text = StringTable.GetString(12171)
        Me.Label1.TextAlign = CType(NumberTable.GetInt32(6908), System.Drawing.ContentAlignment)
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(NumberTable.GetInt32(6912), NumberTable.GetInt32(6916))
        Me.fr_SeparacionH1.Name = StringTable.GetString(12212)
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(NumberTable.GetInt32(6920), NumberTable.GetInt32(6924))
        Me.fr_SeparacionH1.TabIndex = NumberTable.GetInt32(6928)
        '
        'selArchivo
        '
        Me.selArchivo.InitialDirectory = "C:\DRASATIA\"
        '
        'fr_SeparacionH2
        '
        Me.fr_SeparacionH2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH2.Location = New System.Drawing.Point(NumberTable.GetInt32(6932), NumberTable.GetInt32(6936))
        Me.fr_SeparacionH2.Name = StringTable.GetString(12250)
        Me.fr_SeparacionH2.Size = New System.Drawing.Size(NumberTable.GetInt32(6940), NumberTable.GetInt32(6944))
        Me.fr_SeparacionH2.TabIndex = NumberTable.GetInt32(6948)
        '
        'frmImportaDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(NumberTable.GetSingle(6952), NumberTable.GetSingle(6956))
        Me.AutoScaleMode = CType(NumberTable.GetInt32(6960), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(NumberTable.GetInt32(6964), NumberTable.GetInt32(6968))
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject(StringTable.GetString(8001)), System.Drawing.Icon)
        Me.Name = StringTable.GetString(12281)
        Me.StartPosition = CType(NumberTable.GetInt32(6972), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(12312)
        Me.fr_cabecera.ResumeLayout(NumberTable.GetInt32(6976) <> 0)
        Me.fr_botones.ResumeLayout(NumberTable.GetInt32(6980) <> 0)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(NumberTable.GetInt32(6984) <> 0)
        Me.Panel4.ResumeLayout(NumberTable.GetInt32(6988) <> 0)
        Me.ResumeLayout(NumberTable.GetInt32(6992) <> 0)

    End Sub

    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents fr_botones As Panel
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents frHijo As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmdServicios As Button
    Friend WithEvents cmdProductos As Button
    Friend WithEvents cmdClientes As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents selArchivo As OpenFileDialog
    Friend WithEvents fr_SeparacionH2 As Panel
End Class
