Imports Helpers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivarFactRect
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivarFactRect))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdAceptar)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(NumberTable.GetInt32(16), NumberTable.GetInt32(20))
        Me.Panel1.Name = StringTable.Get(171)
        Me.Panel1.Size = New System.Drawing.Size(NumberTable.GetInt32(24), NumberTable.GetInt32(28))
        Me.Panel1.TabIndex = NumberTable.GetInt32(32)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(36), CType(NumberTable.GetInt32(40), System.Drawing.FontStyle), CType(NumberTable.GetInt32(44), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(48), Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = CType(NumberTable.GetInt32(52), System.Windows.Forms.ImeMode)
        Me.Label4.Location = New System.Drawing.Point(NumberTable.GetInt32(56), NumberTable.GetInt32(60))
        Me.Label4.Name = StringTable.Get(199)
        Me.Label4.Size = New System.Drawing.Size(NumberTable.GetInt32(64), NumberTable.GetInt32(68))
        Me.Label4.TabIndex = NumberTable.GetInt32(72)
        Me.Label4.Text = StringTable.Get(212)
        Me.Label4.TextAlign = CType(NumberTable.GetInt32(76), System.Drawing.ContentAlignment)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(80), CType(NumberTable.GetInt32(84), System.Drawing.FontStyle), CType(NumberTable.GetInt32(88), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(92), Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = CType(NumberTable.GetInt32(96), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(NumberTable.GetInt32(100), NumberTable.GetInt32(104))
        Me.Label3.Name = StringTable.Get(337)
        Me.Label3.Size = New System.Drawing.Size(NumberTable.GetInt32(108), NumberTable.GetInt32(112))
        Me.Label3.TabIndex = NumberTable.GetInt32(116)
        Me.Label3.Text = resources.GetString(StringTable.Get(350))
        Me.Label3.TextAlign = CType(NumberTable.GetInt32(120), System.Drawing.ContentAlignment)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(124), CType(NumberTable.GetInt32(128), System.Drawing.FontStyle), CType(NumberTable.GetInt32(132), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(136), Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = CType(NumberTable.GetInt32(140), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(NumberTable.GetInt32(144), NumberTable.GetInt32(148))
        Me.Label2.Name = StringTable.Get(373)
        Me.Label2.Size = New System.Drawing.Size(NumberTable.GetInt32(152), NumberTable.GetInt32(156))
        Me.Label2.TabIndex = NumberTable.GetInt32(160)
        Me.Label2.Text = StringTable.Get(386)
        Me.Label2.TextAlign = CType(NumberTable.GetInt32(164), System.Drawing.ContentAlignment)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(168), NumberTable.GetInt32(172), NumberTable.GetInt32(176))
        Me.cmd_Salir.FlatStyle = CType(NumberTable.GetInt32(180), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(184), CType(NumberTable.GetInt32(188), System.Drawing.FontStyle), CType(NumberTable.GetInt32(192), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(196), Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.Get(532)), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = CType(NumberTable.GetInt32(200), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(NumberTable.GetInt32(204), NumberTable.GetInt32(208))
        Me.cmd_Salir.Name = StringTable.Get(563)
        Me.cmd_Salir.Size = New System.Drawing.Size(NumberTable.GetInt32(212), NumberTable.GetInt32(216))
        Me.cmd_Salir.TabIndex = NumberTable.GetInt32(220)
        Me.cmd_Salir.Text = StringTable.Get(582)
        Me.cmd_Salir.TextAlign = CType(NumberTable.GetInt32(224), System.Drawing.ContentAlignment)
        Me.cmd_Salir.TextImageRelation = CType(NumberTable.GetInt32(228), System.Windows.Forms.TextImageRelation)
        Me.cmd_Salir.UseVisualStyleBackColor = NumberTable.GetInt32(232) <> 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(236), CType(NumberTable.GetInt32(240), System.Drawing.FontStyle), CType(NumberTable.GetInt32(244), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(248), Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = CType(NumberTable.GetInt32(252), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(NumberTable.GetInt32(256), NumberTable.GetInt32(260))
        Me.Label1.Name = StringTable.Get(593)
        Me.Label1.Size = New System.Drawing.Size(NumberTable.GetInt32(264), NumberTable.GetInt32(268))
        Me.Label1.TabIndex = NumberTable.GetInt32(272)
        Me.Label1.Text = StringTable.Get(606)
        Me.Label1.TextAlign = CType(NumberTable.GetInt32(276), System.Drawing.ContentAlignment)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(280), CType(NumberTable.GetInt32(284), System.Drawing.FontStyle), CType(NumberTable.GetInt32(288), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(292), Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = CType(NumberTable.GetInt32(296), System.Windows.Forms.ImeMode)
        Me.Label5.Location = New System.Drawing.Point(NumberTable.GetInt32(300), NumberTable.GetInt32(304))
        Me.Label5.Name = StringTable.Get(635)
        Me.Label5.Size = New System.Drawing.Size(NumberTable.GetInt32(308), NumberTable.GetInt32(312))
        Me.Label5.TabIndex = NumberTable.GetInt32(316)
        Me.Label5.Text = StringTable.Get(648)
        Me.Label5.TextAlign = CType(NumberTable.GetInt32(320), System.Drawing.ContentAlignment)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(324), CType(NumberTable.GetInt32(328), System.Drawing.FontStyle), CType(NumberTable.GetInt32(332), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(336), Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = CType(NumberTable.GetInt32(340), System.Windows.Forms.ImeMode)
        Me.Label6.Location = New System.Drawing.Point(NumberTable.GetInt32(344), NumberTable.GetInt32(348))
        Me.Label6.Name = StringTable.Get(828)
        Me.Label6.Size = New System.Drawing.Size(NumberTable.GetInt32(352), NumberTable.GetInt32(356))
        Me.Label6.TabIndex = NumberTable.GetInt32(360)
        Me.Label6.Text = StringTable.Get(841)
        Me.Label6.TextAlign = CType(NumberTable.GetInt32(364), System.Drawing.ContentAlignment)
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(368), NumberTable.GetInt32(372), NumberTable.GetInt32(376))
        Me.cmdAceptar.FlatStyle = CType(NumberTable.GetInt32(380), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Font = New System.Drawing.Font(StringTable.Get(184), NumberTable.GetSingle(384), CType(NumberTable.GetInt32(388), System.Drawing.FontStyle), CType(NumberTable.GetInt32(392), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(396), Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject(StringTable.Get(934)), System.Drawing.Image)
        Me.cmdAceptar.ImeMode = CType(NumberTable.GetInt32(400), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(NumberTable.GetInt32(404), NumberTable.GetInt32(408))
        Me.cmdAceptar.Name = StringTable.Get(967)
        Me.cmdAceptar.Size = New System.Drawing.Size(NumberTable.GetInt32(412), NumberTable.GetInt32(416))
        Me.cmdAceptar.TabIndex = NumberTable.GetInt32(420)
        Me.cmdAceptar.Text = StringTable.Get(988)
        Me.cmdAceptar.TextAlign = CType(NumberTable.GetInt32(424), System.Drawing.ContentAlignment)
        Me.cmdAceptar.TextImageRelation = CType(NumberTable.GetInt32(428), System.Windows.Forms.TextImageRelation)
        Me.cmdAceptar.UseVisualStyleBackColor = NumberTable.GetInt32(432) <> 0
        '
        'frmActivarFactRect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(NumberTable.GetSingle(436), NumberTable.GetSingle(440))
        Me.AutoScaleMode = CType(NumberTable.GetInt32(444), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(NumberTable.GetInt32(448), NumberTable.GetInt32(452))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(NumberTable.GetInt32(456), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringTable.Get(1027)
        Me.StartPosition = CType(NumberTable.GetInt32(460), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.Get(1027)
        Me.Panel1.ResumeLayout(NumberTable.GetInt32(464) <> 0)
        Me.ResumeLayout(NumberTable.GetInt32(468) <> 0)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
