<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelClienteFactura
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelClienteFactura))
        Me.frSelCliente = New System.Windows.Forms.Panel()
        Me.cmdAltaCliente = New System.Windows.Forms.Button()
        Me.cmdBuscarCliente = New System.Windows.Forms.Button()
        Me.cmdCancelarSelCliente = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.frSelCliente.SuspendLayout()
        Me.SuspendLayout()
        '
        'frSelCliente
        '
        Me.frSelCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.frSelCliente.Controls.Add(Me.cmdAltaCliente)
        Me.frSelCliente.Controls.Add(Me.cmdBuscarCliente)
        Me.frSelCliente.Controls.Add(Me.cmdCancelarSelCliente)
        Me.frSelCliente.Controls.Add(Me.Label11)
        Me.frSelCliente.Controls.Add(Me.Label17)
        Me.frSelCliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frSelCliente.Location = New System.Drawing.Point(0, 0)
        Me.frSelCliente.Name = "frSelCliente"
        Me.frSelCliente.Size = New System.Drawing.Size(400, 220)
        Me.frSelCliente.TabIndex = 0
        '
        'cmdAltaCliente
        '
        Me.cmdAltaCliente.BackColor = System.Drawing.Color.White
        Me.cmdAltaCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAltaCliente.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAltaCliente.Image = CType(resources.GetObject("cmdAltaCliente.Image"), System.Drawing.Image)
        Me.cmdAltaCliente.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAltaCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAltaCliente.Location = New System.Drawing.Point(30, 90)
        Me.cmdAltaCliente.Name = "cmdAltaCliente"
        Me.cmdAltaCliente.Size = New System.Drawing.Size(160, 60)
        Me.cmdAltaCliente.TabIndex = 0
        Me.cmdAltaCliente.Text = ""
        Me.cmdAltaCliente.UseVisualStyleBackColor = False
        '
        'cmdBuscarCliente
        '
        Me.cmdBuscarCliente.BackColor = System.Drawing.Color.White
        Me.cmdBuscarCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscarCliente.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscarCliente.Image = CType(resources.GetObject("cmdBuscarCliente.Image"), System.Drawing.Image)
        Me.cmdBuscarCliente.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBuscarCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBuscarCliente.Location = New System.Drawing.Point(210, 90)
        Me.cmdBuscarCliente.Name = "cmdBuscarCliente"
        Me.cmdBuscarCliente.Size = New System.Drawing.Size(160, 60)
        Me.cmdBuscarCliente.TabIndex = 1
        Me.cmdBuscarCliente.Text = ""
        Me.cmdBuscarCliente.UseVisualStyleBackColor = False
        '
        'cmdCancelarSelCliente
        '
        Me.cmdCancelarSelCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdCancelarSelCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarSelCliente.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarSelCliente.Image = CType(resources.GetObject("cmdCancelarSelCliente.Image"), System.Drawing.Image)
        Me.cmdCancelarSelCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarSelCliente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarSelCliente.Location = New System.Drawing.Point(140, 160)
        Me.cmdCancelarSelCliente.Name = "cmdCancelarSelCliente"
        Me.cmdCancelarSelCliente.Size = New System.Drawing.Size(120, 45)
        Me.cmdCancelarSelCliente.TabIndex = 2
        Me.cmdCancelarSelCliente.Text = ""
        Me.cmdCancelarSelCliente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarSelCliente.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(12, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(376, 30)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = ""
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(12, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(376, 30)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = ""
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSelClienteFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 220)
        Me.Controls.Add(Me.frSelCliente)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSelClienteFactura"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSelClienteFactura"
        Me.frSelCliente.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frSelCliente As System.Windows.Forms.Panel
    Friend WithEvents cmdAltaCliente As System.Windows.Forms.Button
    Friend WithEvents cmdBuscarCliente As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarSelCliente As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
