Imports App

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PrincipalTPV
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_PrincipalTPV))
        Me.SeparacionH1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.SeparacionH2 = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.fr_menu = New System.Windows.Forms.Panel()
        Me.fr_SeparacionPaneles = New System.Windows.Forms.Panel()
        Me.PanelMelsaRex = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblNomComercialGS = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PanelTPV = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdPack = New System.Windows.Forms.Button()
        Me.cmdListados = New System.Windows.Forms.Button()
        Me.cmdServicios = New System.Windows.Forms.Button()
        Me.lblDll = New System.Windows.Forms.Label()
        Me.SeparacionH1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SeparacionH2.SuspendLayout()
        Me.fr_menu.SuspendLayout()
        Me.fr_SeparacionPaneles.SuspendLayout()
        Me.PanelMelsaRex.SuspendLayout()
        Me.PanelTPV.SuspendLayout()
        Me.SuspendLayout()
        '
        'SeparacionH1
        '
        Me.SeparacionH1.BackColor = System.Drawing.Color.Black
        Me.SeparacionH1.Controls.Add(Me.Bandera)
        Me.SeparacionH1.Controls.Add(Me.lblTitulo)
        Me.SeparacionH1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6072), ResourceBlob.ReadInt32(6076))
        Me.SeparacionH1.Name = StringTable.GetString(32802)
        Me.SeparacionH1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6080), ResourceBlob.ReadInt32(6084))
        Me.SeparacionH1.TabIndex = ResourceBlob.ReadInt32(6088)
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject(StringTable.GetString(32827)), System.Drawing.Image)
        Me.Bandera.ImeMode = CType(ResourceBlob.ReadInt32(6092), System.Windows.Forms.ImeMode)
        Me.Bandera.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6096), ResourceBlob.ReadInt32(6100))
        Me.Bandera.Name = StringTable.GetString(5161)
        Me.Bandera.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6104), ResourceBlob.ReadInt32(6108))
        Me.Bandera.SizeMode = CType(ResourceBlob.ReadInt32(6112), System.Windows.Forms.PictureBoxSizeMode)
        Me.Bandera.TabIndex = ResourceBlob.ReadInt32(6116)
        Me.Bandera.TabStop = If(ResourceBlob.ReadInt32(6120) = 0, False, True)
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = If(ResourceBlob.ReadInt32(6124) = 0, False, True)
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6128), CType(ResourceBlob.ReadInt32(6132), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = CType(ResourceBlob.ReadInt32(6136), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6140), ResourceBlob.ReadInt32(6144))
        Me.lblTitulo.Name = StringTable.GetString(183)
        Me.lblTitulo.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6148), ResourceBlob.ReadInt32(6152))
        Me.lblTitulo.TabIndex = ResourceBlob.ReadInt32(6156)
        Me.lblTitulo.Text = StringTable.GetString(32854)
        '
        'SeparacionH2
        '
        Me.SeparacionH2.BackColor = System.Drawing.Color.Black
        Me.SeparacionH2.Controls.Add(Me.lblDll)
        Me.SeparacionH2.Controls.Add(Me.BotonAyuda1)
        Me.SeparacionH2.Controls.Add(Me.cmd_Salir)
        Me.SeparacionH2.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6160), ResourceBlob.ReadInt32(6164))
        Me.SeparacionH2.Name = StringTable.GetString(32887)
        Me.SeparacionH2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6168), ResourceBlob.ReadInt32(6172))
        Me.SeparacionH2.TabIndex = ResourceBlob.ReadInt32(6176)
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6180), ResourceBlob.ReadInt32(6184))
        Me.BotonAyuda1.Name = StringTable.GetString(32912)
        Me.BotonAyuda1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6188), ResourceBlob.ReadInt32(6192))
        Me.BotonAyuda1.TabIndex = ResourceBlob.ReadInt32(6196)
        Me.BotonAyuda1.WebAyuda = StringTable.GetString(32935)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.Yellow
        Me.cmd_Salir.FlatStyle = CType(ResourceBlob.ReadInt32(6200), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6204), CType(ResourceBlob.ReadInt32(6208), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(6212), System.Drawing.GraphicsUnit), CByte(ResourceBlob.ReadInt32(6216)))
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.GetString(33028)), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = CType(ResourceBlob.ReadInt32(6220), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6224), ResourceBlob.ReadInt32(6228))
        Me.cmd_Salir.Name = StringTable.GetString(5044)
        Me.cmd_Salir.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6232), ResourceBlob.ReadInt32(6236))
        Me.cmd_Salir.TabIndex = ResourceBlob.ReadInt32(6240)
        Me.cmd_Salir.UseVisualStyleBackColor = If(ResourceBlob.ReadInt32(6244) = 0, False, True)
        '
        'fr_menu
        '
        Me.fr_menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fr_menu.Controls.Add(Me.fr_SeparacionPaneles)
        Me.fr_menu.Controls.Add(Me.cmdPack)
        Me.fr_menu.Controls.Add(Me.cmdListados)
        Me.fr_menu.Controls.Add(Me.cmdServicios)
        Me.fr_menu.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6248), ResourceBlob.ReadInt32(6252))
        Me.fr_menu.Name = StringTable.GetString(33059)
        Me.fr_menu.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6256), ResourceBlob.ReadInt32(6260))
        Me.fr_menu.TabIndex = ResourceBlob.ReadInt32(6264)
        '
        'fr_SeparacionPaneles
        '
        Me.fr_SeparacionPaneles.Controls.Add(Me.PanelMelsaRex)
        Me.fr_SeparacionPaneles.Controls.Add(Me.PanelTPV)
        Me.fr_SeparacionPaneles.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6268), ResourceBlob.ReadInt32(6272))
        Me.fr_SeparacionPaneles.Name = StringTable.GetString(33074)
        Me.fr_SeparacionPaneles.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6276), ResourceBlob.ReadInt32(6280))
        Me.fr_SeparacionPaneles.TabIndex = ResourceBlob.ReadInt32(6284)
        '
        'PanelMelsaRex
        '
        Me.PanelMelsaRex.BackColor = System.Drawing.Color.Transparent
        Me.PanelMelsaRex.Controls.Add(Me.Label15)
        Me.PanelMelsaRex.Controls.Add(Me.lblNomComercialGS)
        Me.PanelMelsaRex.Controls.Add(Me.Label17)
        Me.PanelMelsaRex.Controls.Add(Me.Label18)
        Me.PanelMelsaRex.Controls.Add(Me.Label19)
        Me.PanelMelsaRex.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6288), ResourceBlob.ReadInt32(6292))
        Me.PanelMelsaRex.Name = StringTable.GetString(33115)
        Me.PanelMelsaRex.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6296), ResourceBlob.ReadInt32(6300))
        Me.PanelMelsaRex.TabIndex = ResourceBlob.ReadInt32(6304)
        Me.PanelMelsaRex.Visible = If(ResourceBlob.ReadInt32(6308) = 0, False, True)
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6312))
        Me.Label15.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label15.ImeMode = CType(ResourceBlob.ReadInt32(6316), System.Windows.Forms.ImeMode)
        Me.Label15.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6320), ResourceBlob.ReadInt32(6324))
        Me.Label15.Name = StringTable.GetString(1382)
        Me.Label15.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6328), ResourceBlob.ReadInt32(6332))
        Me.Label15.TabIndex = ResourceBlob.ReadInt32(6336)
        Me.Label15.Text = StringTable.GetString(33144)
        Me.Label15.TextAlign = CType(ResourceBlob.ReadInt32(6340), System.Drawing.ContentAlignment)
        '
        'lblNomComercialGS
        '
        Me.lblNomComercialGS.BackColor = System.Drawing.Color.Transparent
        Me.lblNomComercialGS.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6344), CType(ResourceBlob.ReadInt32(6348), System.Drawing.FontStyle))
        Me.lblNomComercialGS.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomComercialGS.ImeMode = CType(ResourceBlob.ReadInt32(6352), System.Windows.Forms.ImeMode)
        Me.lblNomComercialGS.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6356), ResourceBlob.ReadInt32(6360))
        Me.lblNomComercialGS.Name = StringTable.GetString(33175)
        Me.lblNomComercialGS.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6364), ResourceBlob.ReadInt32(6368))
        Me.lblNomComercialGS.TabIndex = ResourceBlob.ReadInt32(6372)
        Me.lblNomComercialGS.Text = StringTable.GetString(33210)
        Me.lblNomComercialGS.TextAlign = CType(ResourceBlob.ReadInt32(6376), System.Drawing.ContentAlignment)
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6380))
        Me.Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label17.ImeMode = CType(ResourceBlob.ReadInt32(6384), System.Windows.Forms.ImeMode)
        Me.Label17.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6388), ResourceBlob.ReadInt32(6392))
        Me.Label17.Name = StringTable.GetString(2088)
        Me.Label17.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6396), ResourceBlob.ReadInt32(6400))
        Me.Label17.TabIndex = ResourceBlob.ReadInt32(6404)
        Me.Label17.Text = StringTable.GetString(33239)
        Me.Label17.TextAlign = CType(ResourceBlob.ReadInt32(6408), System.Drawing.ContentAlignment)
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6412))
        Me.Label18.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.ImeMode = CType(ResourceBlob.ReadInt32(6416), System.Windows.Forms.ImeMode)
        Me.Label18.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6420), ResourceBlob.ReadInt32(6424))
        Me.Label18.Name = StringTable.GetString(2103)
        Me.Label18.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6428), ResourceBlob.ReadInt32(6432))
        Me.Label18.TabIndex = ResourceBlob.ReadInt32(6436)
        Me.Label18.Text = StringTable.GetString(33286)
        Me.Label18.TextAlign = CType(ResourceBlob.ReadInt32(6440), System.Drawing.ContentAlignment)
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6444), CType(ResourceBlob.ReadInt32(6448), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(6452), System.Drawing.GraphicsUnit), CByte(ResourceBlob.ReadInt32(6456)))
        Me.Label19.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label19.ImeMode = CType(ResourceBlob.ReadInt32(6460), System.Windows.Forms.ImeMode)
        Me.Label19.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6464), ResourceBlob.ReadInt32(6468))
        Me.Label19.Name = StringTable.GetString(2118)
        Me.Label19.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6472), ResourceBlob.ReadInt32(6476))
        Me.Label19.TabIndex = ResourceBlob.ReadInt32(6480)
        Me.Label19.Text = StringTable.GetString(33321)
        Me.Label19.TextAlign = CType(ResourceBlob.ReadInt32(6484), System.Drawing.ContentAlignment)
        '
        'PanelTPV
        '
        Me.PanelTPV.Controls.Add(Me.Label3)
        Me.PanelTPV.Controls.Add(Me.Label1)
        Me.PanelTPV.Controls.Add(Me.Label6)
        Me.PanelTPV.Controls.Add(Me.Label5)
        Me.PanelTPV.Controls.Add(Me.Label2)
        Me.PanelTPV.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6488), ResourceBlob.ReadInt32(6492))
        Me.PanelTPV.Name = StringTable.GetString(33340)
        Me.PanelTPV.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6496), ResourceBlob.ReadInt32(6500))
        Me.PanelTPV.TabIndex = ResourceBlob.ReadInt32(6504)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6508))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = CType(ResourceBlob.ReadInt32(6512), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6516), ResourceBlob.ReadInt32(6520))
        Me.Label3.Name = StringTable.GetString(956)
        Me.Label3.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6524), ResourceBlob.ReadInt32(6528))
        Me.Label3.TabIndex = ResourceBlob.ReadInt32(6532)
        Me.Label3.Text = StringTable.GetString(33144)
        Me.Label3.TextAlign = CType(ResourceBlob.ReadInt32(6536), System.Drawing.ContentAlignment)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6540), CType(ResourceBlob.ReadInt32(6544), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = CType(ResourceBlob.ReadInt32(6548), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6552), ResourceBlob.ReadInt32(6556))
        Me.Label1.Name = StringTable.GetString(1044)
        Me.Label1.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6560), ResourceBlob.ReadInt32(6564))
        Me.Label1.TabIndex = ResourceBlob.ReadInt32(6568)
        Me.Label1.Text = StringTable.GetString(33357)
        Me.Label1.TextAlign = CType(ResourceBlob.ReadInt32(6572), System.Drawing.ContentAlignment)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6576))
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = CType(ResourceBlob.ReadInt32(6580), System.Windows.Forms.ImeMode)
        Me.Label6.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6584), ResourceBlob.ReadInt32(6588))
        Me.Label6.Name = StringTable.GetString(33386)
        Me.Label6.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6592), ResourceBlob.ReadInt32(6596))
        Me.Label6.TabIndex = ResourceBlob.ReadInt32(6600)
        Me.Label6.Text = StringTable.GetString(33399)
        Me.Label6.TextAlign = CType(ResourceBlob.ReadInt32(6604), System.Drawing.ContentAlignment)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6608))
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.ImeMode = CType(ResourceBlob.ReadInt32(6612), System.Windows.Forms.ImeMode)
        Me.Label5.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6616), ResourceBlob.ReadInt32(6620))
        Me.Label5.Name = StringTable.GetString(820)
        Me.Label5.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6624), ResourceBlob.ReadInt32(6628))
        Me.Label5.TabIndex = ResourceBlob.ReadInt32(6632)
        Me.Label5.Text = StringTable.GetString(33450)
        Me.Label5.TextAlign = CType(ResourceBlob.ReadInt32(6636), System.Drawing.ContentAlignment)
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6640), CType(ResourceBlob.ReadInt32(6644), System.Drawing.FontStyle), CType(ResourceBlob.ReadInt32(6648), System.Drawing.GraphicsUnit), CByte(ResourceBlob.ReadInt32(6652)))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = CType(ResourceBlob.ReadInt32(6656), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6660), ResourceBlob.ReadInt32(6664))
        Me.Label2.Name = StringTable.GetString(994)
        Me.Label2.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6668), ResourceBlob.ReadInt32(6672))
        Me.Label2.TabIndex = ResourceBlob.ReadInt32(6676)
        Me.Label2.Text = StringTable.GetString(33489)
        Me.Label2.TextAlign = CType(ResourceBlob.ReadInt32(6680), System.Drawing.ContentAlignment)
        '
        'cmdPack
        '
        Me.cmdPack.BackColor = System.Drawing.Color.White
        Me.cmdPack.FlatStyle = CType(ResourceBlob.ReadInt32(6684), System.Windows.Forms.FlatStyle)
        Me.cmdPack.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6688))
        Me.cmdPack.Image = CType(resources.GetObject(StringTable.GetString(33496)), System.Drawing.Image)
        Me.cmdPack.ImageAlign = CType(ResourceBlob.ReadInt32(6692), System.Drawing.ContentAlignment)
        Me.cmdPack.ImeMode = CType(ResourceBlob.ReadInt32(6696), System.Windows.Forms.ImeMode)
        Me.cmdPack.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6700), ResourceBlob.ReadInt32(6704))
        Me.cmdPack.Name = StringTable.GetString(33523)
        Me.cmdPack.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6708), ResourceBlob.ReadInt32(6712))
        Me.cmdPack.TabIndex = ResourceBlob.ReadInt32(6716)
        Me.cmdPack.Text = StringTable.GetString(33538)
        Me.cmdPack.TextAlign = CType(ResourceBlob.ReadInt32(6720), System.Drawing.ContentAlignment)
        Me.cmdPack.UseVisualStyleBackColor = If(ResourceBlob.ReadInt32(6724) = 0, False, True)
        Me.cmdPack.Visible = If(ResourceBlob.ReadInt32(6728) = 0, False, True)
        '
        'cmdListados
        '
        Me.cmdListados.BackColor = System.Drawing.Color.White
        Me.cmdListados.FlatStyle = CType(ResourceBlob.ReadInt32(6732), System.Windows.Forms.FlatStyle)
        Me.cmdListados.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6736))
        Me.cmdListados.Image = CType(resources.GetObject(StringTable.GetString(33579)), System.Drawing.Image)
        Me.cmdListados.ImageAlign = CType(ResourceBlob.ReadInt32(6740), System.Drawing.ContentAlignment)
        Me.cmdListados.ImeMode = CType(ResourceBlob.ReadInt32(6744), System.Windows.Forms.ImeMode)
        Me.cmdListados.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6748), ResourceBlob.ReadInt32(6752))
        Me.cmdListados.Name = StringTable.GetString(33614)
        Me.cmdListados.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6756), ResourceBlob.ReadInt32(6760))
        Me.cmdListados.TabIndex = ResourceBlob.ReadInt32(6764)
        Me.cmdListados.Text = StringTable.GetString(33637)
        Me.cmdListados.TextAlign = CType(ResourceBlob.ReadInt32(6768), System.Drawing.ContentAlignment)
        Me.cmdListados.UseVisualStyleBackColor = If(ResourceBlob.ReadInt32(6772) = 0, False, True)
        '
        'cmdServicios
        '
        Me.cmdServicios.BackColor = System.Drawing.Color.White
        Me.cmdServicios.FlatStyle = CType(ResourceBlob.ReadInt32(6776), System.Windows.Forms.FlatStyle)
        Me.cmdServicios.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6780))
        Me.cmdServicios.Image = CType(resources.GetObject(StringTable.GetString(33654)), System.Drawing.Image)
        Me.cmdServicios.ImageAlign = CType(ResourceBlob.ReadInt32(6784), System.Drawing.ContentAlignment)
        Me.cmdServicios.ImeMode = CType(ResourceBlob.ReadInt32(6788), System.Windows.Forms.ImeMode)
        Me.cmdServicios.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6792), ResourceBlob.ReadInt32(6796))
        Me.cmdServicios.Name = StringTable.GetString(33691)
        Me.cmdServicios.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6800), ResourceBlob.ReadInt32(6804))
        Me.cmdServicios.TabIndex = ResourceBlob.ReadInt32(6808)
        Me.cmdServicios.Text = StringTable.GetString(33716)
        Me.cmdServicios.TextAlign = CType(ResourceBlob.ReadInt32(6812), System.Drawing.ContentAlignment)
        Me.cmdServicios.UseVisualStyleBackColor = If(ResourceBlob.ReadInt32(6816) = 0, False, True)
        '
        'lblDll
        '
        Me.lblDll.AutoSize = If(ResourceBlob.ReadInt32(6820) = 0, False, True)
        Me.lblDll.Font = New System.Drawing.Font(StringTable.GetString(168), ResourceBlob.ReadSingle(6824))
        Me.lblDll.ImeMode = CType(ResourceBlob.ReadInt32(6828), System.Windows.Forms.ImeMode)
        Me.lblDll.Location = New System.Drawing.Point(ResourceBlob.ReadInt32(6832), ResourceBlob.ReadInt32(6836))
        Me.lblDll.Name = StringTable.GetString(33753)
        Me.lblDll.Size = New System.Drawing.Size(ResourceBlob.ReadInt32(6840), ResourceBlob.ReadInt32(6844))
        Me.lblDll.TabIndex = ResourceBlob.ReadInt32(6848)
        Me.lblDll.Text = StringTable.GetString(33753)
        Me.lblDll.Visible = If(ResourceBlob.ReadInt32(6852) = 0, False, True)
        '
        'frm_PrincipalTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(ResourceBlob.ReadSingle(6856), ResourceBlob.ReadSingle(6860))
        Me.AutoScaleMode = CType(ResourceBlob.ReadInt32(6864), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(ResourceBlob.ReadInt32(6868), ResourceBlob.ReadInt32(6872))
        Me.Controls.Add(Me.fr_menu)
        Me.Controls.Add(Me.SeparacionH2)
        Me.Controls.Add(Me.SeparacionH1)
        Me.Icon = CType(resources.GetObject(StringTable.GetString(416)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(ResourceBlob.ReadInt32(6876), ResourceBlob.ReadInt32(6880))
        Me.Name = StringTable.GetString(33766)
        Me.StartPosition = CType(ResourceBlob.ReadInt32(6884), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(33799)
        Me.SeparacionH1.ResumeLayout(If(ResourceBlob.ReadInt32(6888) = 0, False, True))
        Me.SeparacionH1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SeparacionH2.ResumeLayout(If(ResourceBlob.ReadInt32(6892) = 0, False, True))
        Me.SeparacionH2.PerformLayout()
        Me.fr_menu.ResumeLayout(If(ResourceBlob.ReadInt32(6896) = 0, False, True))
        Me.fr_SeparacionPaneles.ResumeLayout(If(ResourceBlob.ReadInt32(6900) = 0, False, True))
        Me.PanelMelsaRex.ResumeLayout(If(ResourceBlob.ReadInt32(6904) = 0, False, True))
        Me.PanelTPV.ResumeLayout(If(ResourceBlob.ReadInt32(6908) = 0, False, True))
        Me.ResumeLayout(If(ResourceBlob.ReadInt32(6912) = 0, False, True))

    End Sub

    Friend WithEvents SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_menu As System.Windows.Forms.Panel
    Friend WithEvents PanelTPV As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPack As System.Windows.Forms.Button
    Friend WithEvents PanelMelsaRex As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblNomComercialGS As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionPaneles As System.Windows.Forms.Panel
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents lblDll As System.Windows.Forms.Label
End Class
