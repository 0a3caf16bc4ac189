Namespace Panel1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEspera
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEspera))
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.fr_Principal = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
        Me.fr_cabecera.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frHijo.SuspendLayout()
        Me.fr_Principal.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(16), Helpers.ValueTable.GetInt32(20))
        Me.fr_cabecera.Name = Helpers.StringTable.GetString(160)
        Me.fr_cabecera.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(24), Helpers.ValueTable.GetInt32(28))
        Me.fr_cabecera.TabIndex = Helpers.ValueTable.GetInt32(32)
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = CType(Helpers.ValueTable.GetInt32(36), System.Windows.Forms.FlatStyle)
        Me.ImagenTitulo.Image = CType(resources.GetObject(Helpers.StringTable.GetString(183)), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = CType(Helpers.ValueTable.GetInt32(40), System.Windows.Forms.ImeMode)
        Me.ImagenTitulo.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(44), Helpers.ValueTable.GetInt32(48))
        Me.ImagenTitulo.Name = Helpers.StringTable.GetString(220)
        Me.ImagenTitulo.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(52), Helpers.ValueTable.GetInt32(56))
        Me.ImagenTitulo.TabIndex = Helpers.ValueTable.GetInt32(60)
        Me.ImagenTitulo.UseVisualStyleBackColor = Helpers.ValueTable.GetInt32(64) <> 0
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(Helpers.ValueTable.GetInt32(68), Helpers.ValueTable.GetInt32(72), Helpers.ValueTable.GetInt32(76))
        Me.fr_botones.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(80), Helpers.ValueTable.GetInt32(84))
        Me.fr_botones.Name = Helpers.StringTable.GetString(245)
        Me.fr_botones.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(88), Helpers.ValueTable.GetInt32(92))
        Me.fr_botones.TabIndex = Helpers.ValueTable.GetInt32(96)
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject(Helpers.StringTable.GetString(266)), System.Drawing.Image)
        Me.Bandera.ImeMode = CType(Helpers.ValueTable.GetInt32(100), System.Windows.Forms.ImeMode)
        Me.Bandera.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(104), Helpers.ValueTable.GetInt32(108))
        Me.Bandera.Name = Helpers.StringTable.GetString(293)
        Me.Bandera.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(112), Helpers.ValueTable.GetInt32(116))
        Me.Bandera.SizeMode = CType(Helpers.ValueTable.GetInt32(120), System.Windows.Forms.PictureBoxSizeMode)
        Me.Bandera.TabIndex = Helpers.ValueTable.GetInt32(124)
        Me.Bandera.TabStop = Helpers.ValueTable.GetInt32(128) <> 0
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = Helpers.ValueTable.GetInt32(132) <> 0
        Me.lblTitulo.Font = New System.Drawing.Font(Helpers.StringTable.GetString(308), Helpers.ValueTable.GetSingle(136), CType(Helpers.ValueTable.GetInt32(140), System.Drawing.FontStyle))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = CType(Helpers.ValueTable.GetInt32(144), System.Windows.Forms.ImeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(148), Helpers.ValueTable.GetInt32(152))
        Me.lblTitulo.Name = Helpers.StringTable.GetString(323)
        Me.lblTitulo.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(156), Helpers.ValueTable.GetInt32(160))
        Me.lblTitulo.TabIndex = Helpers.ValueTable.GetInt32(164)
        Me.lblTitulo.Text = Helpers.StringTable.GetString(342)
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(Helpers.ValueTable.GetInt32(168), Helpers.ValueTable.GetInt32(172), Helpers.ValueTable.GetInt32(176))
        Me.frHijo.Controls.Add(Me.fr_Principal)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionV)
        Me.frHijo.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(180), Helpers.ValueTable.GetInt32(184))
        Me.frHijo.Name = Helpers.StringTable.GetString(385)
        Me.frHijo.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(188), Helpers.ValueTable.GetInt32(192))
        Me.frHijo.TabIndex = Helpers.ValueTable.GetInt32(196)
        '
        'fr_Principal
        '
        Me.fr_Principal.BackColor = System.Drawing.Color.FromArgb(Helpers.ValueTable.GetInt32(200), Helpers.ValueTable.GetInt32(204), Helpers.ValueTable.GetInt32(208))
        Me.fr_Principal.Controls.Add(Me.Panel3)
        Me.fr_Principal.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(212), Helpers.ValueTable.GetInt32(216))
        Me.fr_Principal.Name = Helpers.StringTable.GetString(398)
        Me.fr_Principal.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(220), Helpers.ValueTable.GetInt32(224))
        Me.fr_Principal.TabIndex = Helpers.ValueTable.GetInt32(228)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(232), Helpers.ValueTable.GetInt32(236))
        Me.Panel3.Name = Helpers.StringTable.GetString(423)
        Me.Panel3.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(240), Helpers.ValueTable.GetInt32(244))
        Me.Panel3.TabIndex = Helpers.ValueTable.GetInt32(248)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(Helpers.StringTable.GetString(308), Helpers.ValueTable.GetSingle(252), CType(Helpers.ValueTable.GetInt32(256), System.Drawing.FontStyle), CType(Helpers.ValueTable.GetInt32(260), System.Drawing.GraphicsUnit), CByte(Helpers.ValueTable.GetInt32(264)))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = CType(Helpers.ValueTable.GetInt32(268), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(272), Helpers.ValueTable.GetInt32(276))
        Me.Label2.Name = Helpers.StringTable.GetString(436)
        Me.Label2.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(280), Helpers.ValueTable.GetInt32(284))
        Me.Label2.TabIndex = Helpers.ValueTable.GetInt32(288)
        Me.Label2.Text = Helpers.StringTable.GetString(449)
        Me.Label2.TextAlign = CType(Helpers.ValueTable.GetInt32(292), System.Drawing.ContentAlignment)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(296), Helpers.ValueTable.GetInt32(300))
        Me.Panel2.Name = Helpers.StringTable.GetString(492)
        Me.Panel2.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(304), Helpers.ValueTable.GetInt32(308))
        Me.Panel2.TabIndex = Helpers.ValueTable.GetInt32(312)
        '
        'Label3
        '
        Me.Label3.AutoSize = Helpers.ValueTable.GetInt32(316) <> 0
        Me.Label3.Font = New System.Drawing.Font(Helpers.StringTable.GetString(308), Helpers.ValueTable.GetSingle(320), CType(Helpers.ValueTable.GetInt32(324), System.Drawing.FontStyle), CType(Helpers.ValueTable.GetInt32(328), System.Drawing.GraphicsUnit), CByte(Helpers.ValueTable.GetInt32(332)))
        Me.Label3.ImeMode = CType(Helpers.ValueTable.GetInt32(336), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(340), Helpers.ValueTable.GetInt32(344))
        Me.Label3.Name = Helpers.StringTable.GetString(505)
        Me.Label3.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(348), Helpers.ValueTable.GetInt32(352))
        Me.Label3.TabIndex = Helpers.ValueTable.GetInt32(356)
        Me.Label3.Text = Helpers.StringTable.GetString(518)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(Helpers.StringTable.GetString(308), Helpers.ValueTable.GetSingle(360), CType(Helpers.ValueTable.GetInt32(364), System.Drawing.FontStyle), CType(Helpers.ValueTable.GetInt32(368), System.Drawing.GraphicsUnit), CByte(Helpers.ValueTable.GetInt32(372)))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = CType(Helpers.ValueTable.GetInt32(376), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(380), Helpers.ValueTable.GetInt32(384))
        Me.Label1.Name = Helpers.StringTable.GetString(569)
        Me.Label1.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(388), Helpers.ValueTable.GetInt32(392))
        Me.Label1.TabIndex = Helpers.ValueTable.GetInt32(396)
        Me.Label1.Text = Helpers.StringTable.GetString(582)
        Me.Label1.TextAlign = CType(Helpers.ValueTable.GetInt32(400), System.Drawing.ContentAlignment)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject(Helpers.StringTable.GetString(645)), System.Drawing.Image)
        Me.PictureBox1.ImeMode = CType(Helpers.ValueTable.GetInt32(404), System.Windows.Forms.ImeMode)
        Me.PictureBox1.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(408), Helpers.ValueTable.GetInt32(412))
        Me.PictureBox1.Name = Helpers.StringTable.GetString(680)
        Me.PictureBox1.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(416), Helpers.ValueTable.GetInt32(420))
        Me.PictureBox1.TabIndex = Helpers.ValueTable.GetInt32(424)
        Me.PictureBox1.TabStop = Helpers.ValueTable.GetInt32(428) <> 0
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(432), Helpers.ValueTable.GetInt32(436))
        Me.fr_SeparacionH1.Name = Helpers.StringTable.GetString(703)
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(440), Helpers.ValueTable.GetInt32(444))
        Me.fr_SeparacionH1.TabIndex = Helpers.ValueTable.GetInt32(448)
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionV.Location = New System.Drawing.Point(Helpers.ValueTable.GetInt32(452), Helpers.ValueTable.GetInt32(456))
        Me.fr_SeparacionV.Name = Helpers.StringTable.GetString(734)
        Me.fr_SeparacionV.Size = New System.Drawing.Size(Helpers.ValueTable.GetInt32(460), Helpers.ValueTable.GetInt32(464))
        Me.fr_SeparacionV.TabIndex = Helpers.ValueTable.GetInt32(468)
        '
        'frmEspera
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(Helpers.ValueTable.GetSingle(472), Helpers.ValueTable.GetSingle(476))
        Me.AutoScaleMode = CType(Helpers.ValueTable.GetInt32(480), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(Helpers.ValueTable.GetInt32(484), Helpers.ValueTable.GetInt32(488))
        Me.Controls.Add(Me.fr_cabecera)
        Me.Icon = CType(resources.GetObject(Helpers.StringTable.GetString(763)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(Helpers.ValueTable.GetInt32(492), Helpers.ValueTable.GetInt32(496))
        Me.Name = Helpers.StringTable.GetString(784)
        Me.StartPosition = CType(Helpers.ValueTable.GetInt32(500), System.Windows.Forms.FormStartPosition)
        Me.Text = Helpers.StringTable.GetString(803)
        Me.fr_cabecera.ResumeLayout(Helpers.ValueTable.GetInt32(504) <> 0)
        Me.fr_cabecera.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frHijo.ResumeLayout(Helpers.ValueTable.GetInt32(508) <> 0)
        Me.fr_Principal.ResumeLayout(Helpers.ValueTable.GetInt32(512) <> 0)
        Me.Panel3.ResumeLayout(Helpers.ValueTable.GetInt32(516) <> 0)
        Me.Panel2.ResumeLayout(Helpers.ValueTable.GetInt32(520) <> 0)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(Helpers.ValueTable.GetInt32(524) <> 0)

    End Sub

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_Principal As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
End Class
End Namespace
