Imports Reporting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelVentasXDias
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSelVentasXDias))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.PanelMeses = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdPuntosMes = New System.Windows.Forms.Button()
        Me.cmd12meses = New System.Windows.Forms.Button()
        Me.cmdAnyoActual = New System.Windows.Forms.Button()
        Me.cmdBarrasMes = New System.Windows.Forms.Button()
        Me.ch_Completo = New System.Windows.Forms.CheckBox()
        Me.PanelDias = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdPuntos = New System.Windows.Forms.Button()
        Me.cmd30Dias = New System.Windows.Forms.Button()
        Me.cmdMes = New System.Windows.Forms.Button()
        Me.cmdBarras = New System.Windows.Forms.Button()
        Me.tmrMovBoton = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMovBotonMes = New System.Windows.Forms.Timer(Me.components)
        Me.frCabecera.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.PanelMeses.SuspendLayout()
        Me.PanelDias.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.frCabecera.Controls.Add(Me.fr_botones)
        Me.frCabecera.Controls.Add(Me.ImagenTitulo)
        Me.frCabecera.Controls.Add(Me.lblTitulo)
        Me.frCabecera.Controls.Add(Me.frHijo)
        Me.frCabecera.Dock = CType(NumberTable.GetInt32(13304), System.Windows.Forms.DockStyle)
        Me.frCabecera.Location = New System.Drawing.Point(NumberTable.GetInt32(13308), NumberTable.GetInt32(13312))
        Me.frCabecera.Name = StringTable.Get(47999)
        Me.frCabecera.Size = New System.Drawing.Size(NumberTable.GetInt32(13316), NumberTable.GetInt32(13320))
        Me.frCabecera.TabIndex = NumberTable.GetInt32(13324)
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(13328), NumberTable.GetInt32(13332), NumberTable.GetInt32(13336))
        Me.fr_botones.Controls.Add(Me.cmdSalir)
        Me.fr_botones.Location = New System.Drawing.Point(NumberTable.GetInt32(13340), NumberTable.GetInt32(13344))
        Me.fr_botones.Name = StringTable.Get(47061)
        Me.fr_botones.Size = New System.Drawing.Size(NumberTable.GetInt32(13348), NumberTable.GetInt32(13352))
        Me.fr_botones.TabIndex = NumberTable.GetInt32(13356)
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(13360), NumberTable.GetInt32(13364), NumberTable.GetInt32(13368))
        Me.cmdSalir.FlatStyle = CType(NumberTable.GetInt32(13372), System.Windows.Forms.FlatStyle)
        Me.cmdSalir.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13376), CType(NumberTable.GetInt32(13380), System.Drawing.FontStyle), CType(NumberTable.GetInt32(13384), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(13388), Byte))
        Me.cmdSalir.Image = CType(resources.GetObject(StringTable.Get(40748)), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = CType(NumberTable.GetInt32(13392), System.Drawing.ContentAlignment)
        Me.cmdSalir.ImeMode = CType(NumberTable.GetInt32(13396), System.Windows.Forms.ImeMode)
        Me.cmdSalir.Location = New System.Drawing.Point(NumberTable.GetInt32(13400), NumberTable.GetInt32(13404))
        Me.cmdSalir.Name = StringTable.Get(40777)
        Me.cmdSalir.Size = New System.Drawing.Size(NumberTable.GetInt32(13408), NumberTable.GetInt32(13412))
        Me.cmdSalir.TabIndex = NumberTable.GetInt32(13416)
        Me.cmdSalir.Text = StringTable.Get(40794)
        Me.cmdSalir.TextAlign = CType(NumberTable.GetInt32(13420), System.Drawing.ContentAlignment)
        Me.cmdSalir.UseVisualStyleBackColor = NumberTable.GetInt32(13424) <> 0
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = CType(NumberTable.GetInt32(13428), System.Windows.Forms.FlatStyle)
        Me.ImagenTitulo.Image = CType(resources.GetObject(StringTable.Get(48020)), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = CType(NumberTable.GetInt32(13432), System.Windows.Forms.ImeMode)
        Me.ImagenTitulo.Location = New System.Drawing.Point(NumberTable.GetInt32(13436), NumberTable.GetInt32(13440))
        Me.ImagenTitulo.Name = StringTable.Get(47179)
        Me.ImagenTitulo.Size = New System.Drawing.Size(NumberTable.GetInt32(13444), NumberTable.GetInt32(13448))
        Me.ImagenTitulo.TabIndex = NumberTable.GetInt32(13452)
        Me.ImagenTitulo.UseVisualStyleBackColor = NumberTable.GetInt32(13456) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = NumberTable.GetInt32(13460) <> 0
        Me.lblTitulo.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13464), CType(NumberTable.GetInt32(13468), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = CType(NumberTable.GetInt32(13472), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(NumberTable.GetInt32(13476), NumberTable.GetInt32(13480))
        Me.lblTitulo.Name = StringTable.Get(35714)
        Me.lblTitulo.Size = New System.Drawing.Size(NumberTable.GetInt32(13484), NumberTable.GetInt32(13488))
        Me.lblTitulo.TabIndex = NumberTable.GetInt32(13492)
        Me.lblTitulo.Text = StringTable.Get(48057)
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(13496), NumberTable.GetInt32(13500), NumberTable.GetInt32(13504))
        Me.frHijo.Controls.Add(Me.PanelMeses)
        Me.frHijo.Controls.Add(Me.ch_Completo)
        Me.frHijo.Controls.Add(Me.PanelDias)
        Me.frHijo.Location = New System.Drawing.Point(NumberTable.GetInt32(13508), NumberTable.GetInt32(13512))
        Me.frHijo.Name = StringTable.Get(46187)
        Me.frHijo.Size = New System.Drawing.Size(NumberTable.GetInt32(13516), NumberTable.GetInt32(13520))
        Me.frHijo.TabIndex = NumberTable.GetInt32(13524)
        '
        'PanelMeses
        '
        Me.PanelMeses.Controls.Add(Me.Label2)
        Me.PanelMeses.Controls.Add(Me.cmdPuntosMes)
        Me.PanelMeses.Controls.Add(Me.cmd12meses)
        Me.PanelMeses.Controls.Add(Me.cmdAnyoActual)
        Me.PanelMeses.Controls.Add(Me.cmdBarrasMes)
        Me.PanelMeses.Location = New System.Drawing.Point(NumberTable.GetInt32(13528), NumberTable.GetInt32(13532))
        Me.PanelMeses.Name = StringTable.Get(50098)
        Me.PanelMeses.Size = New System.Drawing.Size(NumberTable.GetInt32(13536), NumberTable.GetInt32(13540))
        Me.PanelMeses.TabIndex = NumberTable.GetInt32(13544)
        Me.PanelMeses.Visible = NumberTable.GetInt32(13548) <> 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13552), CType(NumberTable.GetInt32(13556), System.Drawing.FontStyle))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = CType(NumberTable.GetInt32(13560), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(NumberTable.GetInt32(13564), NumberTable.GetInt32(13568))
        Me.Label2.Name = StringTable.Get(36350)
        Me.Label2.Size = New System.Drawing.Size(NumberTable.GetInt32(13572), NumberTable.GetInt32(13576))
        Me.Label2.TabIndex = NumberTable.GetInt32(13580)
        Me.Label2.Text = StringTable.Get(48697)
        Me.Label2.TextAlign = CType(NumberTable.GetInt32(13584), System.Drawing.ContentAlignment)
        '
        'cmdPuntosMes
        '
        Me.cmdPuntosMes.BackColor = System.Drawing.Color.White
        Me.cmdPuntosMes.FlatStyle = CType(NumberTable.GetInt32(13588), System.Windows.Forms.FlatStyle)
        Me.cmdPuntosMes.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13592))
        Me.cmdPuntosMes.Image = CType(resources.GetObject(StringTable.Get(50119)), System.Drawing.Image)
        Me.cmdPuntosMes.ImageAlign = CType(NumberTable.GetInt32(13596), System.Drawing.ContentAlignment)
        Me.cmdPuntosMes.ImeMode = CType(NumberTable.GetInt32(13600), System.Windows.Forms.ImeMode)
        Me.cmdPuntosMes.Location = New System.Drawing.Point(NumberTable.GetInt32(13604), NumberTable.GetInt32(13608))
        Me.cmdPuntosMes.Name = StringTable.Get(50156)
        Me.cmdPuntosMes.Size = New System.Drawing.Size(NumberTable.GetInt32(13612), NumberTable.GetInt32(13616))
        Me.cmdPuntosMes.TabIndex = NumberTable.GetInt32(13620)
        Me.cmdPuntosMes.Text = StringTable.Get(48668)
        Me.cmdPuntosMes.TextAlign = CType(NumberTable.GetInt32(13624), System.Drawing.ContentAlignment)
        Me.cmdPuntosMes.UseVisualStyleBackColor = NumberTable.GetInt32(13628) <> 0
        Me.cmdPuntosMes.Visible = NumberTable.GetInt32(13632) <> 0
        '
        'cmd12meses
        '
        Me.cmd12meses.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(13636), NumberTable.GetInt32(13640), NumberTable.GetInt32(13644))
        Me.cmd12meses.FlatStyle = CType(NumberTable.GetInt32(13648), System.Windows.Forms.FlatStyle)
        Me.cmd12meses.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13652), CType(NumberTable.GetInt32(13656), System.Drawing.FontStyle), CType(NumberTable.GetInt32(13660), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(13664), Byte))
        Me.cmd12meses.Image = CType(resources.GetObject(StringTable.Get(50181)), System.Drawing.Image)
        Me.cmd12meses.ImageAlign = CType(NumberTable.GetInt32(13668), System.Drawing.ContentAlignment)
        Me.cmd12meses.ImeMode = CType(NumberTable.GetInt32(13672), System.Windows.Forms.ImeMode)
        Me.cmd12meses.Location = New System.Drawing.Point(NumberTable.GetInt32(13676), NumberTable.GetInt32(13680))
        Me.cmd12meses.Name = StringTable.Get(50214)
        Me.cmd12meses.Size = New System.Drawing.Size(NumberTable.GetInt32(13684), NumberTable.GetInt32(13688))
        Me.cmd12meses.TabIndex = NumberTable.GetInt32(13692)
        Me.cmd12meses.Text = StringTable.Get(50235)
        Me.cmd12meses.TextAlign = CType(NumberTable.GetInt32(13696), System.Drawing.ContentAlignment)
        Me.cmd12meses.UseVisualStyleBackColor = NumberTable.GetInt32(13700) <> 0
        '
        'cmdAnyoActual
        '
        Me.cmdAnyoActual.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(13704), NumberTable.GetInt32(13708), NumberTable.GetInt32(13712))
        Me.cmdAnyoActual.FlatStyle = CType(NumberTable.GetInt32(13716), System.Windows.Forms.FlatStyle)
        Me.cmdAnyoActual.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13720), CType(NumberTable.GetInt32(13724), System.Drawing.FontStyle), CType(NumberTable.GetInt32(13728), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(13732), Byte))
        Me.cmdAnyoActual.Image = CType(resources.GetObject(StringTable.Get(50268)), System.Drawing.Image)
        Me.cmdAnyoActual.ImageAlign = CType(NumberTable.GetInt32(13736), System.Drawing.ContentAlignment)
        Me.cmdAnyoActual.ImeMode = CType(NumberTable.GetInt32(13740), System.Windows.Forms.ImeMode)
        Me.cmdAnyoActual.Location = New System.Drawing.Point(NumberTable.GetInt32(13744), NumberTable.GetInt32(13748))
        Me.cmdAnyoActual.Name = StringTable.Get(50307)
        Me.cmdAnyoActual.Size = New System.Drawing.Size(NumberTable.GetInt32(13752), NumberTable.GetInt32(13756))
        Me.cmdAnyoActual.TabIndex = NumberTable.GetInt32(13760)
        Me.cmdAnyoActual.Text = StringTable.Get(50334)
        Me.cmdAnyoActual.TextAlign = CType(NumberTable.GetInt32(13764), System.Drawing.ContentAlignment)
        Me.cmdAnyoActual.UseVisualStyleBackColor = NumberTable.GetInt32(13768) <> 0
        '
        'cmdBarrasMes
        '
        Me.cmdBarrasMes.BackColor = System.Drawing.Color.White
        Me.cmdBarrasMes.FlatStyle = CType(NumberTable.GetInt32(13772), System.Windows.Forms.FlatStyle)
        Me.cmdBarrasMes.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13776))
        Me.cmdBarrasMes.Image = CType(resources.GetObject(StringTable.Get(50355)), System.Drawing.Image)
        Me.cmdBarrasMes.ImageAlign = CType(NumberTable.GetInt32(13780), System.Drawing.ContentAlignment)
        Me.cmdBarrasMes.ImeMode = CType(NumberTable.GetInt32(13784), System.Windows.Forms.ImeMode)
        Me.cmdBarrasMes.Location = New System.Drawing.Point(NumberTable.GetInt32(13788), NumberTable.GetInt32(13792))
        Me.cmdBarrasMes.Name = StringTable.Get(50392)
        Me.cmdBarrasMes.Size = New System.Drawing.Size(NumberTable.GetInt32(13796), NumberTable.GetInt32(13800))
        Me.cmdBarrasMes.TabIndex = NumberTable.GetInt32(13804)
        Me.cmdBarrasMes.Text = StringTable.Get(48589)
        Me.cmdBarrasMes.TextAlign = CType(NumberTable.GetInt32(13808), System.Drawing.ContentAlignment)
        Me.cmdBarrasMes.UseVisualStyleBackColor = NumberTable.GetInt32(13812) <> 0
        Me.cmdBarrasMes.Visible = NumberTable.GetInt32(13816) <> 0
        '
        'ch_Completo
        '
        Me.ch_Completo.AutoSize = NumberTable.GetInt32(13820) <> 0
        Me.ch_Completo.FlatStyle = CType(NumberTable.GetInt32(13824), System.Windows.Forms.FlatStyle)
        Me.ch_Completo.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13828), CType(NumberTable.GetInt32(13832), System.Drawing.FontStyle), CType(NumberTable.GetInt32(13836), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(13840), Byte))
        Me.ch_Completo.Location = New System.Drawing.Point(NumberTable.GetInt32(13844), NumberTable.GetInt32(13848))
        Me.ch_Completo.Name = StringTable.Get(48114)
        Me.ch_Completo.Size = New System.Drawing.Size(NumberTable.GetInt32(13852), NumberTable.GetInt32(13856))
        Me.ch_Completo.TabIndex = NumberTable.GetInt32(13860)
        Me.ch_Completo.Text = StringTable.Get(48137)
        Me.ch_Completo.UseVisualStyleBackColor = NumberTable.GetInt32(13864) <> 0
        Me.ch_Completo.Visible = NumberTable.GetInt32(13868) <> 0
        '
        'PanelDias
        '
        Me.PanelDias.Controls.Add(Me.Label1)
        Me.PanelDias.Controls.Add(Me.cmdPuntos)
        Me.PanelDias.Controls.Add(Me.cmd30Dias)
        Me.PanelDias.Controls.Add(Me.cmdMes)
        Me.PanelDias.Controls.Add(Me.cmdBarras)
        Me.PanelDias.Location = New System.Drawing.Point(NumberTable.GetInt32(13872), NumberTable.GetInt32(13876))
        Me.PanelDias.Name = StringTable.Get(48154)
        Me.PanelDias.Size = New System.Drawing.Size(NumberTable.GetInt32(13880), NumberTable.GetInt32(13884))
        Me.PanelDias.TabIndex = NumberTable.GetInt32(13888)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13892), CType(NumberTable.GetInt32(13896), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = CType(NumberTable.GetInt32(13900), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(NumberTable.GetInt32(13904), NumberTable.GetInt32(13908))
        Me.Label1.Name = StringTable.Get(36662)
        Me.Label1.Size = New System.Drawing.Size(NumberTable.GetInt32(13912), NumberTable.GetInt32(13916))
        Me.Label1.TabIndex = NumberTable.GetInt32(13920)
        Me.Label1.Text = StringTable.Get(48697)
        Me.Label1.TextAlign = CType(NumberTable.GetInt32(13924), System.Drawing.ContentAlignment)
        '
        'cmdPuntos
        '
        Me.cmdPuntos.BackColor = System.Drawing.Color.White
        Me.cmdPuntos.FlatStyle = CType(NumberTable.GetInt32(13928), System.Windows.Forms.FlatStyle)
        Me.cmdPuntos.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13932))
        Me.cmdPuntos.Image = CType(resources.GetObject(StringTable.Get(48618)), System.Drawing.Image)
        Me.cmdPuntos.ImageAlign = CType(NumberTable.GetInt32(13936), System.Drawing.ContentAlignment)
        Me.cmdPuntos.ImeMode = CType(NumberTable.GetInt32(13940), System.Windows.Forms.ImeMode)
        Me.cmdPuntos.Location = New System.Drawing.Point(NumberTable.GetInt32(13944), NumberTable.GetInt32(13948))
        Me.cmdPuntos.Name = StringTable.Get(48649)
        Me.cmdPuntos.Size = New System.Drawing.Size(NumberTable.GetInt32(13952), NumberTable.GetInt32(13956))
        Me.cmdPuntos.TabIndex = NumberTable.GetInt32(13960)
        Me.cmdPuntos.Text = StringTable.Get(48668)
        Me.cmdPuntos.TextAlign = CType(NumberTable.GetInt32(13964), System.Drawing.ContentAlignment)
        Me.cmdPuntos.UseVisualStyleBackColor = NumberTable.GetInt32(13968) <> 0
        Me.cmdPuntos.Visible = NumberTable.GetInt32(13972) <> 0
        '
        'cmd30Dias
        '
        Me.cmd30Dias.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(13976), NumberTable.GetInt32(13980), NumberTable.GetInt32(13984))
        Me.cmd30Dias.FlatStyle = CType(NumberTable.GetInt32(13988), System.Windows.Forms.FlatStyle)
        Me.cmd30Dias.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(13992), CType(NumberTable.GetInt32(13996), System.Drawing.FontStyle), CType(NumberTable.GetInt32(14000), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(14004), Byte))
        Me.cmd30Dias.Image = CType(resources.GetObject(StringTable.Get(50417)), System.Drawing.Image)
        Me.cmd30Dias.ImageAlign = CType(NumberTable.GetInt32(14008), System.Drawing.ContentAlignment)
        Me.cmd30Dias.ImeMode = CType(NumberTable.GetInt32(14012), System.Windows.Forms.ImeMode)
        Me.cmd30Dias.Location = New System.Drawing.Point(NumberTable.GetInt32(14016), NumberTable.GetInt32(14020))
        Me.cmd30Dias.Name = StringTable.Get(50448)
        Me.cmd30Dias.Size = New System.Drawing.Size(NumberTable.GetInt32(14024), NumberTable.GetInt32(14028))
        Me.cmd30Dias.TabIndex = NumberTable.GetInt32(14032)
        Me.cmd30Dias.Text = StringTable.Get(50467)
        Me.cmd30Dias.TextAlign = CType(NumberTable.GetInt32(14036), System.Drawing.ContentAlignment)
        Me.cmd30Dias.UseVisualStyleBackColor = NumberTable.GetInt32(14040) <> 0
        '
        'cmdMes
        '
        Me.cmdMes.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(14044), NumberTable.GetInt32(14048), NumberTable.GetInt32(14052))
        Me.cmdMes.FlatStyle = CType(NumberTable.GetInt32(14056), System.Windows.Forms.FlatStyle)
        Me.cmdMes.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(14060), CType(NumberTable.GetInt32(14064), System.Drawing.FontStyle), CType(NumberTable.GetInt32(14068), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(14072), Byte))
        Me.cmdMes.Image = CType(resources.GetObject(StringTable.Get(50498)), System.Drawing.Image)
        Me.cmdMes.ImageAlign = CType(NumberTable.GetInt32(14076), System.Drawing.ContentAlignment)
        Me.cmdMes.ImeMode = CType(NumberTable.GetInt32(14080), System.Windows.Forms.ImeMode)
        Me.cmdMes.Location = New System.Drawing.Point(NumberTable.GetInt32(14084), NumberTable.GetInt32(14088))
        Me.cmdMes.Name = StringTable.Get(50523)
        Me.cmdMes.Size = New System.Drawing.Size(NumberTable.GetInt32(14092), NumberTable.GetInt32(14096))
        Me.cmdMes.TabIndex = NumberTable.GetInt32(14100)
        Me.cmdMes.Text = StringTable.Get(50536)
        Me.cmdMes.TextAlign = CType(NumberTable.GetInt32(14104), System.Drawing.ContentAlignment)
        Me.cmdMes.UseVisualStyleBackColor = NumberTable.GetInt32(14108) <> 0
        '
        'cmdBarras
        '
        Me.cmdBarras.BackColor = System.Drawing.Color.White
        Me.cmdBarras.FlatStyle = CType(NumberTable.GetInt32(14112), System.Windows.Forms.FlatStyle)
        Me.cmdBarras.Font = New System.Drawing.Font(StringTable.Get(35699), NumberTable.GetSingle(14116))
        Me.cmdBarras.Image = CType(resources.GetObject(StringTable.Get(48539)), System.Drawing.Image)
        Me.cmdBarras.ImageAlign = CType(NumberTable.GetInt32(14120), System.Drawing.ContentAlignment)
        Me.cmdBarras.ImeMode = CType(NumberTable.GetInt32(14124), System.Windows.Forms.ImeMode)
        Me.cmdBarras.Location = New System.Drawing.Point(NumberTable.GetInt32(14128), NumberTable.GetInt32(14132))
        Me.cmdBarras.Name = StringTable.Get(48570)
        Me.cmdBarras.Size = New System.Drawing.Size(NumberTable.GetInt32(14136), NumberTable.GetInt32(14140))
        Me.cmdBarras.TabIndex = NumberTable.GetInt32(14144)
        Me.cmdBarras.Text = StringTable.Get(48589)
        Me.cmdBarras.TextAlign = CType(NumberTable.GetInt32(14148), System.Drawing.ContentAlignment)
        Me.cmdBarras.UseVisualStyleBackColor = NumberTable.GetInt32(14152) <> 0
        Me.cmdBarras.Visible = NumberTable.GetInt32(14156) <> 0
        '
        'tmrMovBoton
        '
        Me.tmrMovBoton.Interval = NumberTable.GetInt32(14160)
        '
        'tmrMovBotonMes
        '
        Me.tmrMovBotonMes.Interval = NumberTable.GetInt32(14164)
        '
        'FrmSelVentasXDias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(NumberTable.GetSingle(14168), NumberTable.GetSingle(14172))
        Me.AutoScaleMode = CType(NumberTable.GetInt32(14176), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(NumberTable.GetInt32(14180), NumberTable.GetInt32(14184))
        Me.Controls.Add(Me.frCabecera)
        Me.Icon = CType(resources.GetObject(StringTable.Get(37162)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(NumberTable.GetInt32(14188), NumberTable.GetInt32(14192))
        Me.Name = StringTable.Get(50557)
        Me.StartPosition = CType(NumberTable.GetInt32(14196), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.Get(48697)
        Me.frCabecera.ResumeLayout(NumberTable.GetInt32(14200) <> 0)
        Me.frCabecera.PerformLayout()
        Me.fr_botones.ResumeLayout(NumberTable.GetInt32(14204) <> 0)
        Me.frHijo.ResumeLayout(NumberTable.GetInt32(14208) <> 0)
        Me.frHijo.PerformLayout()
        Me.PanelMeses.ResumeLayout(NumberTable.GetInt32(14212) <> 0)
        Me.PanelDias.ResumeLayout(NumberTable.GetInt32(14216) <> 0)
        Me.ResumeLayout(NumberTable.GetInt32(14220) <> 0)
    End Sub

    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents ch_Completo As System.Windows.Forms.CheckBox
    Friend WithEvents PanelDias As System.Windows.Forms.Panel
    Friend WithEvents cmd30Dias As System.Windows.Forms.Button
    Friend WithEvents cmdMes As System.Windows.Forms.Button
    Friend WithEvents cmdPuntos As System.Windows.Forms.Button
    Friend WithEvents cmdBarras As System.Windows.Forms.Button
    Friend WithEvents tmrMovBoton As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelMeses As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdPuntosMes As System.Windows.Forms.Button
    Friend WithEvents cmd12meses As System.Windows.Forms.Button
    Friend WithEvents cmdAnyoActual As System.Windows.Forms.Button
    Friend WithEvents cmdBarrasMes As System.Windows.Forms.Button
    Friend WithEvents tmrMovBotonMes As System.Windows.Forms.Timer
End Class
