Imports App

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoBono
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoBono))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDescImporte = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdAceptar)
        Me.Panel1.Dock = CType(EmbeddedData.ReadInt32(2412), System.Windows.Forms.DockStyle)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(2416), EmbeddedData.ReadInt32(2420))
        Me.Panel1.Name = StringTable.GetString(7620)
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(2424), EmbeddedData.ReadInt32(2428))
        Me.Panel1.TabIndex = EmbeddedData.ReadInt32(2432)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblDescImporte)
        Me.Panel2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(2436), EmbeddedData.ReadInt32(2440))
        Me.Panel2.Name = StringTable.GetString(7633)
        Me.Panel2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(2444), EmbeddedData.ReadInt32(2448))
        Me.Panel2.TabIndex = EmbeddedData.ReadInt32(2452)
        '
        'lblDescImporte
        '
        Me.lblDescImporte.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(2456))
        Me.lblDescImporte.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDescImporte.ImeMode = CType(EmbeddedData.ReadInt32(2460), System.Windows.Forms.ImeMode)
        Me.lblDescImporte.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(2464), EmbeddedData.ReadInt32(2468))
        Me.lblDescImporte.Name = StringTable.GetString(7646)
        Me.lblDescImporte.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(2472), EmbeddedData.ReadInt32(2476))
        Me.lblDescImporte.TabIndex = EmbeddedData.ReadInt32(2480)
        Me.lblDescImporte.Text = StringTable.GetString(7675)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(2484), CType(EmbeddedData.ReadInt32(2488), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = CType(EmbeddedData.ReadInt32(2492), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(2496), EmbeddedData.ReadInt32(2500))
        Me.Label1.Name = StringTable.GetString(3791)
        Me.Label1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(2504), EmbeddedData.ReadInt32(2508))
        Me.Label1.TabIndex = EmbeddedData.ReadInt32(2512)
        Me.Label1.Text = StringTable.GetString(7861)
        Me.Label1.TextAlign = CType(EmbeddedData.ReadInt32(2516), System.Drawing.ContentAlignment)
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(2520), EmbeddedData.ReadInt32(2524), EmbeddedData.ReadInt32(2528))
        Me.cmdAceptar.FlatStyle = CType(EmbeddedData.ReadInt32(2532), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(2536), CType(EmbeddedData.ReadInt32(2540), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(2544), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(2548)))
        Me.cmdAceptar.Image = CType(resources.GetObject(StringTable.GetString(4059)), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = CType(EmbeddedData.ReadInt32(2552), System.Drawing.ContentAlignment)
        Me.cmdAceptar.ImeMode = CType(EmbeddedData.ReadInt32(2556), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(2560), EmbeddedData.ReadInt32(2564))
        Me.cmdAceptar.Name = StringTable.GetString(4092)
        Me.cmdAceptar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(2568), EmbeddedData.ReadInt32(2572))
        Me.cmdAceptar.TabIndex = EmbeddedData.ReadInt32(2576)
        Me.cmdAceptar.Text = StringTable.GetString(483)
        Me.cmdAceptar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(2580) <> 0
        '
        'frmAvisoBono
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedData.ReadSingle(2584), EmbeddedData.ReadSingle(2588))
        Me.AutoScaleMode = CType(EmbeddedData.ReadInt32(2592), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(EmbeddedData.ReadInt32(2596), EmbeddedData.ReadInt32(2600))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(EmbeddedData.ReadInt32(2604), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringTable.GetString(7908)
        Me.StartPosition = CType(EmbeddedData.ReadInt32(2608), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(7908)
        Me.Panel1.ResumeLayout(EmbeddedData.ReadInt32(2612) <> 0)
        Me.Panel2.ResumeLayout(EmbeddedData.ReadInt32(2616) <> 0)
        Me.ResumeLayout(EmbeddedData.ReadInt32(2620) <> 0)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblDescImporte As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
End Class
