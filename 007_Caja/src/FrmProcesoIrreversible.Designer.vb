Imports App

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcesoIrreversible
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcesoIrreversible))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInfoDescuento = New System.Windows.Forms.Label()
        Me.lblDescImporte = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdCancelar)
        Me.Panel1.Controls.Add(Me.cmdAceptar)
        Me.Panel1.Dock = CType(EmbeddedData.ReadInt32(35452), System.Windows.Forms.DockStyle)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(35456), EmbeddedData.ReadInt32(35460))
        Me.Panel1.Name = StringTable.GetString(7620)
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(35464), EmbeddedData.ReadInt32(35468))
        Me.Panel1.TabIndex = EmbeddedData.ReadInt32(35472)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblInfoDescuento)
        Me.Panel2.Controls.Add(Me.lblDescImporte)
        Me.Panel2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(35476), EmbeddedData.ReadInt32(35480))
        Me.Panel2.Name = StringTable.GetString(7633)
        Me.Panel2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(35484), EmbeddedData.ReadInt32(35488))
        Me.Panel2.TabIndex = EmbeddedData.ReadInt32(35492)
        '
        'lblInfoDescuento
        '
        Me.lblInfoDescuento.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(35496), CType(EmbeddedData.ReadInt32(35500), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(35504), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(35508)))
        Me.lblInfoDescuento.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoDescuento.ImeMode = CType(EmbeddedData.ReadInt32(35512), System.Windows.Forms.ImeMode)
        Me.lblInfoDescuento.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(35516), EmbeddedData.ReadInt32(35520))
        Me.lblInfoDescuento.Name = StringTable.GetString(31005)
        Me.lblInfoDescuento.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(35524), EmbeddedData.ReadInt32(35528))
        Me.lblInfoDescuento.TabIndex = EmbeddedData.ReadInt32(35532)
        Me.lblInfoDescuento.Text = StringTable.GetString(64966)
        Me.lblInfoDescuento.TextAlign = CType(EmbeddedData.ReadInt32(35536), System.Drawing.ContentAlignment)
        '
        'lblDescImporte
        '
        Me.lblDescImporte.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(35540))
        Me.lblDescImporte.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDescImporte.ImeMode = CType(EmbeddedData.ReadInt32(35544), System.Windows.Forms.ImeMode)
        Me.lblDescImporte.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(35548), EmbeddedData.ReadInt32(35552))
        Me.lblDescImporte.Name = StringTable.GetString(7646)
        Me.lblDescImporte.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(35556), EmbeddedData.ReadInt32(35560))
        Me.lblDescImporte.TabIndex = EmbeddedData.ReadInt32(35564)
        Me.lblDescImporte.Text = StringTable.GetString(65025)
        Me.lblDescImporte.Visible = EmbeddedData.ReadInt32(35568) <> 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(35572), CType(EmbeddedData.ReadInt32(35576), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = CType(EmbeddedData.ReadInt32(35580), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(35584), EmbeddedData.ReadInt32(35588))
        Me.Label1.Name = StringTable.GetString(3791)
        Me.Label1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(35592), EmbeddedData.ReadInt32(35596))
        Me.Label1.TabIndex = EmbeddedData.ReadInt32(35600)
        Me.Label1.Text = StringTable.GetString(7861)
        Me.Label1.TextAlign = CType(EmbeddedData.ReadInt32(35604), System.Drawing.ContentAlignment)
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(35608), EmbeddedData.ReadInt32(35612), EmbeddedData.ReadInt32(35616))
        Me.cmdCancelar.FlatStyle = CType(EmbeddedData.ReadInt32(35620), System.Windows.Forms.FlatStyle)
        Me.cmdCancelar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(35624), CType(EmbeddedData.ReadInt32(35628), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(35632), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(35636)))
        Me.cmdCancelar.Image = CType(resources.GetObject(StringTable.GetString(3950)), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = CType(EmbeddedData.ReadInt32(35640), System.Drawing.ContentAlignment)
        Me.cmdCancelar.ImeMode = CType(EmbeddedData.ReadInt32(35644), System.Windows.Forms.ImeMode)
        Me.cmdCancelar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(35648), EmbeddedData.ReadInt32(35652))
        Me.cmdCancelar.Name = StringTable.GetString(3985)
        Me.cmdCancelar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(35656), EmbeddedData.ReadInt32(35660))
        Me.cmdCancelar.TabIndex = EmbeddedData.ReadInt32(35664)
        Me.cmdCancelar.Text = StringTable.GetString(564)
        Me.cmdCancelar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(35668) <> 0
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(35672), EmbeddedData.ReadInt32(35676), EmbeddedData.ReadInt32(35680))
        Me.cmdAceptar.FlatStyle = CType(EmbeddedData.ReadInt32(35684), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(35688), CType(EmbeddedData.ReadInt32(35692), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(35696), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(35700)))
        Me.cmdAceptar.Image = CType(resources.GetObject(StringTable.GetString(4059)), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = CType(EmbeddedData.ReadInt32(35704), System.Drawing.ContentAlignment)
        Me.cmdAceptar.ImeMode = CType(EmbeddedData.ReadInt32(35708), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(35712), EmbeddedData.ReadInt32(35716))
        Me.cmdAceptar.Name = StringTable.GetString(4092)
        Me.cmdAceptar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(35720), EmbeddedData.ReadInt32(35724))
        Me.cmdAceptar.TabIndex = EmbeddedData.ReadInt32(35728)
        Me.cmdAceptar.Text = StringTable.GetString(483)
        Me.cmdAceptar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(35732) <> 0
        '
        'frmProcesoIrreversible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedData.ReadSingle(35736), EmbeddedData.ReadSingle(35740))
        Me.AutoScaleMode = CType(EmbeddedData.ReadInt32(35744), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(EmbeddedData.ReadInt32(35748), EmbeddedData.ReadInt32(35752))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(EmbeddedData.ReadInt32(35756), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringTable.GetString(65183)
        Me.StartPosition = CType(EmbeddedData.ReadInt32(35760), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(65183)
        Me.Panel1.ResumeLayout(EmbeddedData.ReadInt32(35764) <> 0)
        Me.Panel2.ResumeLayout(EmbeddedData.ReadInt32(35768) <> 0)
        Me.ResumeLayout(EmbeddedData.ReadInt32(35772) <> 0)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblInfoDescuento As System.Windows.Forms.Label
    Friend WithEvents lblDescImporte As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
End Class
