Imports Core

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAviso
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAviso))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_UdCI = New System.Windows.Forms.TextBox()
        Me.frEmpleado = New System.Windows.Forms.Panel()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.lblUd = New System.Windows.Forms.Label()
        Me.text_Unidades = New System.Windows.Forms.TextBox()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.frEmpleado.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(4), EmbeddedResourceReader.ReadInt32(8), EmbeddedResourceReader.ReadInt32(12))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txt_UdCI)
        Me.Panel1.Controls.Add(Me.frEmpleado)
        Me.Panel1.Controls.Add(Me.cmdCancelar)
        Me.Panel1.Controls.Add(Me.cmdAceptar)
        Me.Panel1.Controls.Add(Me.lblUd)
        Me.Panel1.Controls.Add(Me.text_Unidades)
        Me.Panel1.Controls.Add(Me.lblNombre)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(16), EmbeddedResourceReader.ReadInt32(20))
        Me.Panel1.Name = StringPool.GetString(134)
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(24), EmbeddedResourceReader.ReadInt32(28))
        Me.Panel1.TabIndex = EmbeddedResourceReader.ReadInt32(32)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(36), CType(EmbeddedResourceReader.ReadInt32(40), System.Drawing.FontStyle), CType(EmbeddedResourceReader.ReadInt32(44), System.Drawing.GraphicsUnit), CByte(EmbeddedResourceReader.ReadInt32(48)))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = CType(EmbeddedResourceReader.ReadInt32(52), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(56), EmbeddedResourceReader.ReadInt32(60))
        Me.Label1.Name = StringPool.GetString(162)
        Me.Label1.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(64), EmbeddedResourceReader.ReadInt32(68))
        Me.Label1.TabIndex = EmbeddedResourceReader.ReadInt32(72)
        Me.Label1.Text = StringPool.GetString(175)
        Me.Label1.TextAlign = CType(EmbeddedResourceReader.ReadInt32(76), System.Drawing.ContentAlignment)
        Me.Label1.Visible = EmbeddedResourceReader.ReadInt32(80) <> 0
        '
        'txt_UdCI
        '
        Me.txt_UdCI.BorderStyle = CType(EmbeddedResourceReader.ReadInt32(84), System.Windows.Forms.BorderStyle)
        Me.txt_UdCI.Font = New System.Drawing.Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(88), CType(EmbeddedResourceReader.ReadInt32(92), System.Drawing.FontStyle), CType(EmbeddedResourceReader.ReadInt32(96), System.Drawing.GraphicsUnit), CByte(EmbeddedResourceReader.ReadInt32(100)))
        Me.txt_UdCI.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(104), EmbeddedResourceReader.ReadInt32(108))
        Me.txt_UdCI.Name = StringPool.GetString(202)
        Me.txt_UdCI.ReadOnly = EmbeddedResourceReader.ReadInt32(112) <> 0
        Me.txt_UdCI.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(116), EmbeddedResourceReader.ReadInt32(120))
        Me.txt_UdCI.TabIndex = EmbeddedResourceReader.ReadInt32(124)
        Me.txt_UdCI.TextAlign = CType(EmbeddedResourceReader.ReadInt32(128), System.Windows.Forms.HorizontalAlignment)
        Me.txt_UdCI.Visible = EmbeddedResourceReader.ReadInt32(132) <> 0
        '
        'frEmpleado
        '
        Me.frEmpleado.Controls.Add(Me.panelEmpleados)
        Me.frEmpleado.Controls.Add(Me.Label6)
        Me.frEmpleado.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(136), EmbeddedResourceReader.ReadInt32(140))
        Me.frEmpleado.Name = StringPool.GetString(219)
        Me.frEmpleado.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(144), EmbeddedResourceReader.ReadInt32(148))
        Me.frEmpleado.TabIndex = EmbeddedResourceReader.ReadInt32(152)
        Me.frEmpleado.Visible = EmbeddedResourceReader.ReadInt32(156) <> 0
        '
        'panelEmpleados
        '
        Me.panelEmpleados.BackColor = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(160), EmbeddedResourceReader.ReadInt32(164), EmbeddedResourceReader.ReadInt32(168))
        Me.panelEmpleados.ColorActivado = EmbeddedResourceReader.ReadInt32(172) <> 0
        Me.panelEmpleados.ColorFondoPanel = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(176), EmbeddedResourceReader.ReadInt32(180), EmbeddedResourceReader.ReadInt32(184))
        Me.panelEmpleados.ColorVisible = EmbeddedResourceReader.ReadInt32(188) <> 0
        Me.panelEmpleados.FlechaDerVisible = EmbeddedResourceReader.ReadInt32(192) <> 0
        Me.panelEmpleados.FlechaIzqVisible = EmbeddedResourceReader.ReadInt32(196) <> 0
        Me.panelEmpleados.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(200), EmbeddedResourceReader.ReadInt32(204))
        Me.panelEmpleados.MovimientoActivado = EmbeddedResourceReader.ReadInt32(208) <> 0
        Me.panelEmpleados.MovimientoVisible = EmbeddedResourceReader.ReadInt32(212) <> 0
        Me.panelEmpleados.Name = StringPool.GetString(240)
        Me.panelEmpleados.NumColumnasPanelInterno = EmbeddedResourceReader.ReadInt32(216)
        Me.panelEmpleados.NumFilasPanelInterno = EmbeddedResourceReader.ReadInt32(220)
        Me.panelEmpleados.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(224), EmbeddedResourceReader.ReadInt32(228))
        Me.panelEmpleados.TabIndex = EmbeddedResourceReader.ReadInt32(232)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(236), CType(EmbeddedResourceReader.ReadInt32(240), System.Drawing.FontStyle), CType(EmbeddedResourceReader.ReadInt32(244), System.Drawing.GraphicsUnit), CByte(EmbeddedResourceReader.ReadInt32(248)))
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = CType(EmbeddedResourceReader.ReadInt32(252), System.Windows.Forms.ImeMode)
        Me.Label6.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(256), EmbeddedResourceReader.ReadInt32(260))
        Me.Label6.Name = StringPool.GetString(269)
        Me.Label6.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(264), EmbeddedResourceReader.ReadInt32(268))
        Me.Label6.TabIndex = EmbeddedResourceReader.ReadInt32(272)
        Me.Label6.Text = StringPool.GetString(282)
        Me.Label6.TextAlign = CType(EmbeddedResourceReader.ReadInt32(276), System.Drawing.ContentAlignment)
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(280), EmbeddedResourceReader.ReadInt32(284), EmbeddedResourceReader.ReadInt32(288))
        Me.cmdCancelar.FlatStyle = CType(EmbeddedResourceReader.ReadInt32(292), System.Windows.Forms.FlatStyle)
        Me.cmdCancelar.Image = CType(resources.GetObject(StringPool.GetString(327)), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = CType(EmbeddedResourceReader.ReadInt32(296), System.Drawing.ContentAlignment)
        Me.cmdCancelar.ImeMode = CType(EmbeddedResourceReader.ReadInt32(300), System.Windows.Forms.ImeMode)
        Me.cmdCancelar.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(304), EmbeddedResourceReader.ReadInt32(308))
        Me.cmdCancelar.Name = StringPool.GetString(362)
        Me.cmdCancelar.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(312), EmbeddedResourceReader.ReadInt32(316))
        Me.cmdCancelar.TabIndex = EmbeddedResourceReader.ReadInt32(320)
        Me.cmdCancelar.Text = StringPool.GetString(385)
        Me.cmdCancelar.TextAlign = CType(EmbeddedResourceReader.ReadInt32(324), System.Drawing.ContentAlignment)
        Me.cmdCancelar.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(328) <> 0
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(332), EmbeddedResourceReader.ReadInt32(336), EmbeddedResourceReader.ReadInt32(340))
        Me.cmdAceptar.FlatStyle = CType(EmbeddedResourceReader.ReadInt32(344), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Image = CType(resources.GetObject(StringPool.GetString(402)), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = CType(EmbeddedResourceReader.ReadInt32(348), System.Drawing.ContentAlignment)
        Me.cmdAceptar.ImeMode = CType(EmbeddedResourceReader.ReadInt32(352), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(356), EmbeddedResourceReader.ReadInt32(360))
        Me.cmdAceptar.Name = StringPool.GetString(435)
        Me.cmdAceptar.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(364), EmbeddedResourceReader.ReadInt32(368))
        Me.cmdAceptar.TabIndex = EmbeddedResourceReader.ReadInt32(372)
        Me.cmdAceptar.Text = StringPool.GetString(456)
        Me.cmdAceptar.TextAlign = CType(EmbeddedResourceReader.ReadInt32(376), System.Drawing.ContentAlignment)
        Me.cmdAceptar.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(380) <> 0
        '
        'lblUd
        '
        Me.lblUd.Font = New System.Drawing.Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(384), CType(EmbeddedResourceReader.ReadInt32(388), System.Drawing.FontStyle), CType(EmbeddedResourceReader.ReadInt32(392), System.Drawing.GraphicsUnit), CByte(EmbeddedResourceReader.ReadInt32(396)))
        Me.lblUd.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblUd.ImeMode = CType(EmbeddedResourceReader.ReadInt32(400), System.Windows.Forms.ImeMode)
        Me.lblUd.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(404), EmbeddedResourceReader.ReadInt32(408))
        Me.lblUd.Name = StringPool.GetString(471)
        Me.lblUd.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(412), EmbeddedResourceReader.ReadInt32(416))
        Me.lblUd.TabIndex = EmbeddedResourceReader.ReadInt32(420)
        Me.lblUd.Text = StringPool.GetString(482)
        Me.lblUd.TextAlign = CType(EmbeddedResourceReader.ReadInt32(424), System.Drawing.ContentAlignment)
        '
        'text_Unidades
        '
        Me.text_Unidades.BorderStyle = CType(EmbeddedResourceReader.ReadInt32(428), System.Windows.Forms.BorderStyle)
        Me.text_Unidades.Font = New System.Drawing.Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(432), CType(EmbeddedResourceReader.ReadInt32(436), System.Drawing.FontStyle), CType(EmbeddedResourceReader.ReadInt32(440), System.Drawing.GraphicsUnit), CByte(EmbeddedResourceReader.ReadInt32(444)))
        Me.text_Unidades.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(448), EmbeddedResourceReader.ReadInt32(452))
        Me.text_Unidades.Name = StringPool.GetString(501)
        Me.text_Unidades.ReadOnly = EmbeddedResourceReader.ReadInt32(456) <> 0
        Me.text_Unidades.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(460), EmbeddedResourceReader.ReadInt32(464))
        Me.text_Unidades.TabIndex = EmbeddedResourceReader.ReadInt32(468)
        Me.text_Unidades.TextAlign = CType(EmbeddedResourceReader.ReadInt32(472), System.Windows.Forms.HorizontalAlignment)
        '
        'lblNombre
        '
        Me.lblNombre.Font = New System.Drawing.Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(476), CType(EmbeddedResourceReader.ReadInt32(480), System.Drawing.FontStyle), CType(EmbeddedResourceReader.ReadInt32(484), System.Drawing.GraphicsUnit), CByte(EmbeddedResourceReader.ReadInt32(488)))
        Me.lblNombre.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(492), EmbeddedResourceReader.ReadInt32(496))
        Me.lblNombre.Name = StringPool.GetString(528)
        Me.lblNombre.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(500), EmbeddedResourceReader.ReadInt32(504))
        Me.lblNombre.TabIndex = EmbeddedResourceReader.ReadInt32(508)
        Me.lblNombre.Text = StringPool.GetString(547)
        Me.lblNombre.TextAlign = CType(EmbeddedResourceReader.ReadInt32(512), System.Drawing.ContentAlignment)
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(516), CType(EmbeddedResourceReader.ReadInt32(520), System.Drawing.FontStyle), CType(EmbeddedResourceReader.ReadInt32(524), System.Drawing.GraphicsUnit), CByte(EmbeddedResourceReader.ReadInt32(528)))
        Me.lblTitulo.Location = New System.Drawing.Point(EmbeddedResourceReader.ReadInt32(532), EmbeddedResourceReader.ReadInt32(536))
        Me.lblTitulo.Name = StringPool.GetString(590)
        Me.lblTitulo.Size = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(540), EmbeddedResourceReader.ReadInt32(544))
        Me.lblTitulo.TabIndex = EmbeddedResourceReader.ReadInt32(548)
        Me.lblTitulo.Text = StringPool.GetString(609)
        Me.lblTitulo.TextAlign = CType(EmbeddedResourceReader.ReadInt32(552), System.Drawing.ContentAlignment)
        '
        'frmAviso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedResourceReader.ReadSingle(556), EmbeddedResourceReader.ReadSingle(560))
        Me.AutoScaleMode = CType(EmbeddedResourceReader.ReadInt32(564), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(568), EmbeddedResourceReader.ReadInt32(572))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(EmbeddedResourceReader.ReadInt32(576), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringPool.GetString(718)
        Me.StartPosition = CType(EmbeddedResourceReader.ReadInt32(580), System.Windows.Forms.FormStartPosition)
        Me.Text = StringPool.GetString(718)
        Me.Panel1.ResumeLayout(EmbeddedResourceReader.ReadInt32(584) <> 0)
        Me.Panel1.PerformLayout()
        Me.frEmpleado.ResumeLayout(EmbeddedResourceReader.ReadInt32(588) <> 0)
        Me.ResumeLayout(EmbeddedResourceReader.ReadInt32(592) <> 0)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents lblUd As System.Windows.Forms.Label
    Friend WithEvents text_Unidades As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents frEmpleado As System.Windows.Forms.Panel
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_UdCI As System.Windows.Forms.TextBox
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel = New PanelTactil.ObjetoPanel

End Class
