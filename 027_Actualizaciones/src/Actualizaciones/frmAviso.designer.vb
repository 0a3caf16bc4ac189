Imports Utilidades
Imports AppCore

Namespace Actualizaciones
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAviso
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAviso))
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.frNoActualiza = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdActualizar = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picTPV = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblTipoPrograma = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.frAvisoRenovacion = New System.Windows.Forms.Panel()
        Me.lblInfoVersiones = New System.Windows.Forms.Label()
        Me.lblAvisoTPV = New System.Windows.Forms.Label()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.tmrAbrir = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.frCabecera.SuspendLayout()
        Me.frNoActualiza.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picTPV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frAvisoRenovacion.SuspendLayout()
        Me.SuspendLayout()
        '
        'frCabecera
        '
        Me.frCabecera.Controls.Add(Me.frNoActualiza)
        Me.frCabecera.Controls.Add(Me.Button1)
        Me.frCabecera.Controls.Add(Me.cmdActualizar)
        Me.frCabecera.Controls.Add(Me.Panel2)
        Me.frCabecera.Controls.Add(Me.Panel3)
        Me.frCabecera.Controls.Add(Me.cmdSalir)
        Me.frCabecera.Controls.Add(Me.frAvisoRenovacion)
        Me.frCabecera.Dock = CType(EmbeddedData.ReadInt32(12), System.Windows.Forms.DockStyle)
        Me.frCabecera.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(16), EmbeddedData.ReadInt32(20))
        Me.frCabecera.Name = StringResources.GetString(490)
        Me.frCabecera.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(24), EmbeddedData.ReadInt32(28))
        Me.frCabecera.TabIndex = EmbeddedData.ReadInt32(32)
        '
        'frNoActualiza
        '
        Me.frNoActualiza.BackColor = System.Drawing.Color.YellowGreen
        Me.frNoActualiza.Controls.Add(Me.Label1)
        Me.frNoActualiza.Controls.Add(Me.Label3)
        Me.frNoActualiza.Controls.Add(Me.Label2)
        Me.frNoActualiza.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(36), EmbeddedData.ReadInt32(40))
        Me.frNoActualiza.Name = StringResources.GetString(511)
        Me.frNoActualiza.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(44), EmbeddedData.ReadInt32(48))
        Me.frNoActualiza.TabIndex = EmbeddedData.ReadInt32(52)
        Me.frNoActualiza.Visible = EmbeddedData.ReadInt32(56) <> 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(60), CType(EmbeddedData.ReadInt32(64), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(68), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(72), Byte))
        Me.Label1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(76), EmbeddedData.ReadInt32(80))
        Me.Label1.Name = StringResources.GetString(553)
        Me.Label1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(84), EmbeddedData.ReadInt32(88))
        Me.Label1.TabIndex = EmbeddedData.ReadInt32(92)
        Me.Label1.Text = StringResources.GetString(566)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(96), CType(EmbeddedData.ReadInt32(100), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(104), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(108), Byte))
        Me.Label3.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(112), EmbeddedData.ReadInt32(116))
        Me.Label3.Name = StringResources.GetString(850)
        Me.Label3.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(120), EmbeddedData.ReadInt32(124))
        Me.Label3.TabIndex = EmbeddedData.ReadInt32(128)
        Me.Label3.Text = StringResources.GetString(863)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(132), CType(EmbeddedData.ReadInt32(136), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(140), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(144), Byte))
        Me.Label2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(148), EmbeddedData.ReadInt32(152))
        Me.Label2.Name = StringResources.GetString(1181)
        Me.Label2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(156), EmbeddedData.ReadInt32(160))
        Me.Label2.TabIndex = EmbeddedData.ReadInt32(164)
        Me.Label2.Text = StringResources.GetString(1194)
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = CType(EmbeddedData.ReadInt32(168), System.Windows.Forms.FlatStyle)
        Me.Button1.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(172), CType(EmbeddedData.ReadInt32(176), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(180), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(184), Byte))
        Me.Button1.ImageAlign = CType(EmbeddedData.ReadInt32(188), System.Drawing.ContentAlignment)
        Me.Button1.ImeMode = CType(EmbeddedData.ReadInt32(192), System.Windows.Forms.ImeMode)
        Me.Button1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(196), EmbeddedData.ReadInt32(200))
        Me.Button1.Name = StringResources.GetString(1368)
        Me.Button1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(204), EmbeddedData.ReadInt32(208))
        Me.Button1.TabIndex = EmbeddedData.ReadInt32(212)
        Me.Button1.Text = StringResources.GetString(1383)
        Me.Button1.UseVisualStyleBackColor = EmbeddedData.ReadInt32(216) <> 0
        '
        'cmdActualizar
        '
        Me.cmdActualizar.BackColor = System.Drawing.Color.White
        Me.cmdActualizar.FlatStyle = CType(EmbeddedData.ReadInt32(220), System.Windows.Forms.FlatStyle)
        Me.cmdActualizar.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(224), CType(EmbeddedData.ReadInt32(228), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(232), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(236), Byte))
        Me.cmdActualizar.ImageAlign = CType(EmbeddedData.ReadInt32(240), System.Drawing.ContentAlignment)
        Me.cmdActualizar.ImeMode = CType(EmbeddedData.ReadInt32(244), System.Windows.Forms.ImeMode)
        Me.cmdActualizar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(248), EmbeddedData.ReadInt32(252))
        Me.cmdActualizar.Name = StringResources.GetString(1422)
        Me.cmdActualizar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(256), EmbeddedData.ReadInt32(260))
        Me.cmdActualizar.TabIndex = EmbeddedData.ReadInt32(264)
        Me.cmdActualizar.Text = StringResources.GetString(1449)
        Me.cmdActualizar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(268) <> 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.picTPV)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(272), EmbeddedData.ReadInt32(276))
        Me.Panel2.Name = StringResources.GetString(1482)
        Me.Panel2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(280), EmbeddedData.ReadInt32(284))
        Me.Panel2.TabIndex = EmbeddedData.ReadInt32(288)
        '
        'picTPV
        '
        Me.picTPV.Image = CType(resources.GetObject(StringResources.GetString(1495)), System.Drawing.Image)
        Me.picTPV.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(292), EmbeddedData.ReadInt32(296))
        Me.picTPV.Name = StringResources.GetString(1520)
        Me.picTPV.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(300), EmbeddedData.ReadInt32(304))
        Me.picTPV.SizeMode = CType(EmbeddedData.ReadInt32(308), System.Windows.Forms.PictureBoxSizeMode)
        Me.picTPV.TabIndex = EmbeddedData.ReadInt32(312)
        Me.picTPV.TabStop = EmbeddedData.ReadInt32(316) <> 0
        Me.picTPV.Visible = EmbeddedData.ReadInt32(320) <> 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject(StringResources.GetString(1533)), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(324), EmbeddedData.ReadInt32(328))
        Me.PictureBox1.Name = StringResources.GetString(1568)
        Me.PictureBox1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(332), EmbeddedData.ReadInt32(336))
        Me.PictureBox1.SizeMode = CType(EmbeddedData.ReadInt32(340), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox1.TabIndex = EmbeddedData.ReadInt32(344)
        Me.PictureBox1.TabStop = EmbeddedData.ReadInt32(348) <> 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.lblTipoPrograma)
        Me.Panel3.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(352), EmbeddedData.ReadInt32(356))
        Me.Panel3.Name = StringResources.GetString(1591)
        Me.Panel3.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(360), EmbeddedData.ReadInt32(364))
        Me.Panel3.TabIndex = EmbeddedData.ReadInt32(368)
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject(StringResources.GetString(1604)), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(372), EmbeddedData.ReadInt32(376))
        Me.PictureBox2.Name = StringResources.GetString(1639)
        Me.PictureBox2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(380), EmbeddedData.ReadInt32(384))
        Me.PictureBox2.SizeMode = CType(EmbeddedData.ReadInt32(388), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox2.TabIndex = EmbeddedData.ReadInt32(392)
        Me.PictureBox2.TabStop = EmbeddedData.ReadInt32(396) <> 0
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(400), CType(EmbeddedData.ReadInt32(404), System.Drawing.FontStyle))
        Me.lblTipoPrograma.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(408), EmbeddedData.ReadInt32(412))
        Me.lblTipoPrograma.Name = StringResources.GetString(1662)
        Me.lblTipoPrograma.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(416), EmbeddedData.ReadInt32(420))
        Me.lblTipoPrograma.TabIndex = EmbeddedData.ReadInt32(424)
        Me.lblTipoPrograma.Text = StringResources.GetString(1693)
        Me.lblTipoPrograma.TextAlign = CType(EmbeddedData.ReadInt32(428), System.Drawing.ContentAlignment)
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = CType(EmbeddedData.ReadInt32(432), System.Windows.Forms.FlatStyle)
        Me.cmdSalir.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(436), CType(EmbeddedData.ReadInt32(440), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(444), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(448), Byte))
        Me.cmdSalir.ImageAlign = CType(EmbeddedData.ReadInt32(452), System.Drawing.ContentAlignment)
        Me.cmdSalir.ImeMode = CType(EmbeddedData.ReadInt32(456), System.Windows.Forms.ImeMode)
        Me.cmdSalir.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(460), EmbeddedData.ReadInt32(464))
        Me.cmdSalir.Name = StringResources.GetString(1764)
        Me.cmdSalir.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(468), EmbeddedData.ReadInt32(472))
        Me.cmdSalir.TabIndex = EmbeddedData.ReadInt32(476)
        Me.cmdSalir.Text = StringResources.GetString(1781)
        Me.cmdSalir.UseVisualStyleBackColor = EmbeddedData.ReadInt32(480) <> 0
        '
        'frAvisoRenovacion
        '
        Me.frAvisoRenovacion.Controls.Add(Me.lblInfoVersiones)
        Me.frAvisoRenovacion.Controls.Add(Me.lblAvisoTPV)
        Me.frAvisoRenovacion.Controls.Add(Me.lblAviso)
        Me.frAvisoRenovacion.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(484), EmbeddedData.ReadInt32(488))
        Me.frAvisoRenovacion.Name = StringResources.GetString(1812)
        Me.frAvisoRenovacion.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(492), EmbeddedData.ReadInt32(496))
        Me.frAvisoRenovacion.TabIndex = EmbeddedData.ReadInt32(500)
        '
        'lblInfoVersiones
        '
        Me.lblInfoVersiones.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(504), CType(EmbeddedData.ReadInt32(508), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(512), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(516), Byte))
        Me.lblInfoVersiones.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(520), EmbeddedData.ReadInt32(524))
        Me.lblInfoVersiones.Name = StringResources.GetString(1847)
        Me.lblInfoVersiones.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(528), EmbeddedData.ReadInt32(532))
        Me.lblInfoVersiones.TabIndex = EmbeddedData.ReadInt32(536)
        Me.lblInfoVersiones.Text = StringResources.GetString(1880)
        Me.lblInfoVersiones.TextAlign = CType(EmbeddedData.ReadInt32(540), System.Drawing.ContentAlignment)
        '
        'lblAvisoTPV
        '
        Me.lblAvisoTPV.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(544), CType(EmbeddedData.ReadInt32(548), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(552), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(556), Byte))
        Me.lblAvisoTPV.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(560), EmbeddedData.ReadInt32(564))
        Me.lblAvisoTPV.Name = StringResources.GetString(1955)
        Me.lblAvisoTPV.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(568), EmbeddedData.ReadInt32(572))
        Me.lblAvisoTPV.TabIndex = EmbeddedData.ReadInt32(576)
        Me.lblAvisoTPV.Text = StringResources.GetString(1978)
        Me.lblAvisoTPV.TextAlign = CType(EmbeddedData.ReadInt32(580), System.Drawing.ContentAlignment)
        Me.lblAvisoTPV.Visible = EmbeddedData.ReadInt32(584) <> 0
        '
        'lblAviso
        '
        Me.lblAviso.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(588), CType(EmbeddedData.ReadInt32(592), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(596), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(600), Byte))
        Me.lblAviso.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(604), EmbeddedData.ReadInt32(608))
        Me.lblAviso.Name = StringResources.GetString(2075)
        Me.lblAviso.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(612), EmbeddedData.ReadInt32(616))
        Me.lblAviso.TabIndex = EmbeddedData.ReadInt32(620)
        Me.lblAviso.Text = StringResources.GetString(2092)
        Me.lblAviso.TextAlign = CType(EmbeddedData.ReadInt32(624), System.Drawing.ContentAlignment)
        '
        'tmrAbrir
        '
        Me.tmrAbrir.Interval = EmbeddedData.ReadInt32(628)
        '
        'tmrCerrar
        '
        Me.tmrCerrar.Interval = EmbeddedData.ReadInt32(632)
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = EmbeddedData.ReadInt32(636)
        '
        'frmAviso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedData.ReadSingle(640), EmbeddedData.ReadSingle(644))
        Me.AutoScaleMode = CType(EmbeddedData.ReadInt32(648), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(EmbeddedData.ReadInt32(652), EmbeddedData.ReadInt32(656))
        Me.Controls.Add(Me.frCabecera)
        Me.Font = New System.Drawing.Font(StringResources.GetString(538), EmbeddedData.ReadSingle(660), CType(EmbeddedData.ReadInt32(664), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(668), System.Drawing.GraphicsUnit), CType(EmbeddedData.ReadInt32(672), Byte))
        Me.FormBorderStyle = CType(EmbeddedData.ReadInt32(676), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringResources.GetString(2222)
        Me.ShowInTaskbar = EmbeddedData.ReadInt32(680) <> 0
        Me.StartPosition = CType(EmbeddedData.ReadInt32(684), System.Windows.Forms.FormStartPosition)
        Me.Text = StringResources.GetString(2222)
        Me.TopMost = EmbeddedData.ReadInt32(688) <> 0
        Me.frCabecera.ResumeLayout(EmbeddedData.ReadInt32(692) <> 0)
        Me.frNoActualiza.ResumeLayout(EmbeddedData.ReadInt32(696) <> 0)
        Me.Panel2.ResumeLayout(EmbeddedData.ReadInt32(700) <> 0)
        CType(Me.picTPV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(EmbeddedData.ReadInt32(704) <> 0)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frAvisoRenovacion.ResumeLayout(EmbeddedData.ReadInt32(708) <> 0)
        Me.ResumeLayout(EmbeddedData.ReadInt32(712) <> 0)

    End Sub

    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents frAvisoRenovacion As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents tmrAbrir As System.Windows.Forms.Timer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTipoPrograma As System.Windows.Forms.Label
    Friend WithEvents tmrCerrar As System.Windows.Forms.Timer
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoVersiones As System.Windows.Forms.Label
    Friend WithEvents cmdActualizar As System.Windows.Forms.Button
    Friend WithEvents picTPV As System.Windows.Forms.PictureBox
    Friend WithEvents lblAvisoTPV As System.Windows.Forms.Label
    Friend WithEvents frNoActualiza As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
End Class
End Namespace
