<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoDeuda
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfoDeuda))
        Me.frInfoDeuda = New System.Windows.Forms.Panel()
        Me.cmdCancelarDeuda = New System.Windows.Forms.Button()
        Me.cmdAceptarDeuda = New System.Windows.Forms.Button()
        Me.lblInfoDeuda = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblDeudaCliente = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.frInfoDeuda.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'frInfoDeuda
        '
        Me.frInfoDeuda.Controls.Add(Me.cmdCancelarDeuda)
        Me.frInfoDeuda.Controls.Add(Me.cmdAceptarDeuda)
        Me.frInfoDeuda.Controls.Add(Me.lblInfoDeuda)
        Me.frInfoDeuda.Controls.Add(Me.Label16)
        Me.frInfoDeuda.Controls.Add(Me.Panel6)
        Me.frInfoDeuda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frInfoDeuda.Location = New System.Drawing.Point(0, 0)
        Me.frInfoDeuda.Name = "frInfoDeuda"
        Me.frInfoDeuda.Size = New System.Drawing.Size(406, 316)
        Me.frInfoDeuda.TabIndex = 0
        '
        'cmdCancelarDeuda
        '
        Me.cmdCancelarDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCancelarDeuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarDeuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarDeuda.Image = CType(resources.GetObject("cmdCancelarDeuda.Image"), System.Drawing.Image)
        Me.cmdCancelarDeuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarDeuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarDeuda.Location = New System.Drawing.Point(207, 253)
        Me.cmdCancelarDeuda.Name = "cmdCancelarDeuda"
        Me.cmdCancelarDeuda.Size = New System.Drawing.Size(189, 60)
        Me.cmdCancelarDeuda.TabIndex = 6
        Me.cmdCancelarDeuda.Text = "Cancelar"
        Me.cmdCancelarDeuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarDeuda.UseVisualStyleBackColor = False
        '
        'cmdAceptarDeuda
        '
        Me.cmdAceptarDeuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAceptarDeuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarDeuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarDeuda.Image = CType(resources.GetObject("cmdAceptarDeuda.Image"), System.Drawing.Image)
        Me.cmdAceptarDeuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarDeuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarDeuda.Location = New System.Drawing.Point(17, 253)
        Me.cmdAceptarDeuda.Name = "cmdAceptarDeuda"
        Me.cmdAceptarDeuda.Size = New System.Drawing.Size(189, 60)
        Me.cmdAceptarDeuda.TabIndex = 5
        Me.cmdAceptarDeuda.Text = "Aceptar"
        Me.cmdAceptarDeuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarDeuda.UseVisualStyleBackColor = False
        '
        'lblInfoDeuda
        '
        Me.lblInfoDeuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoDeuda.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoDeuda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoDeuda.Location = New System.Drawing.Point(17, 192)
        Me.lblInfoDeuda.Name = "lblInfoDeuda"
        Me.lblInfoDeuda.Size = New System.Drawing.Size(379, 55)
        Me.lblInfoDeuda.TabIndex = 4
        Me.lblInfoDeuda.Text = "Deuda actual de "
        Me.lblInfoDeuda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(16, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(376, 131)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Este cliente tiene deuda acumulada."
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Silver
        Me.Panel6.Controls.Add(Me.lblDeudaCliente)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Location = New System.Drawing.Point(42, 36)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(320, 125)
        Me.Panel6.TabIndex = 20
        Me.Panel6.Visible = False
        '
        'lblDeudaCliente
        '
        Me.lblDeudaCliente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDeudaCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold)
        Me.lblDeudaCliente.Location = New System.Drawing.Point(14, 23)
        Me.lblDeudaCliente.Name = "lblDeudaCliente"
        Me.lblDeudaCliente.ReadOnly = True
        Me.lblDeudaCliente.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblDeudaCliente.Size = New System.Drawing.Size(291, 47)
        Me.lblDeudaCliente.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(54, 76)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(209, 37)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "€uros"
        '
        'frmInfoDeuda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 316)
        Me.Controls.Add(Me.frInfoDeuda)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInfoDeuda"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmInfoDeuda"
        Me.frInfoDeuda.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frInfoDeuda As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarDeuda As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDeuda As System.Windows.Forms.Button
    Friend WithEvents lblInfoDeuda As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblDeudaCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
