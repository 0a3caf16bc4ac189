<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmObsFinalesVales_TarjetasRegalo
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObsFinalesVales_TarjetasRegalo))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.frObsFinales = New System.Windows.Forms.Panel()
        Me.txtObsFinales = New System.Windows.Forms.TextBox()
        Me.lblInfoObsFinales = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.frObsFinales.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdAceptar)
        Me.Panel1.Controls.Add(Me.cmdCancelar)
        Me.Panel1.Controls.Add(Me.frObsFinales)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1018, 725)
        Me.Panel1.TabIndex = 3
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdAceptar.Location = New System.Drawing.Point(448, 670)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(177, 44)
        Me.cmdAceptar.TabIndex = 1
        Me.cmdAceptar.Text = "ACEPTAR"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.UseVisualStyleBackColor = False
        Me.cmdAceptar.Visible = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.White
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmdCancelar.Location = New System.Drawing.Point(675, 670)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(177, 44)
        Me.cmdCancelar.TabIndex = 2
        Me.cmdCancelar.Text = "SALIR"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'frObsFinales
        '
        Me.frObsFinales.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.frObsFinales.Controls.Add(Me.txtObsFinales)
        Me.frObsFinales.Controls.Add(Me.lblInfoObsFinales)
        Me.frObsFinales.Controls.Add(Me.Label29)
        Me.frObsFinales.Location = New System.Drawing.Point(0, 0)
        Me.frObsFinales.Name = "frObsFinales"
        Me.frObsFinales.Size = New System.Drawing.Size(1018, 213)
        Me.frObsFinales.TabIndex = 0
        '
        'txtObsFinales
        '
        Me.txtObsFinales.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtObsFinales.Font = New System.Drawing.Font("Verdana", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtObsFinales.Location = New System.Drawing.Point(25, 34)
        Me.txtObsFinales.MaxLength = 100
        Me.txtObsFinales.Multiline = True
        Me.txtObsFinales.Name = "txtObsFinales"
        Me.txtObsFinales.Size = New System.Drawing.Size(960, 176)
        Me.txtObsFinales.TabIndex = 0
        '
        'lblInfoObsFinales
        '
        Me.lblInfoObsFinales.Font = New System.Drawing.Font("Verdana", 10.8!)
        Me.lblInfoObsFinales.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.lblInfoObsFinales.Location = New System.Drawing.Point(516, 9)
        Me.lblInfoObsFinales.Name = "lblInfoObsFinales"
        Me.lblInfoObsFinales.Size = New System.Drawing.Size(59, 24)
        Me.lblInfoObsFinales.TabIndex = 5
        Me.lblInfoObsFinales.Text = "CONCEPTO"
        Me.lblInfoObsFinales.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Label29.Location = New System.Drawing.Point(462, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 17)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "MOTIVO"
        '
        'frmObsFinalesValesDescuento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 725)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmObsFinalesValesDescuento"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmObsFinalesValesDescuento"
        Me.Panel1.ResumeLayout(False)
        Me.frObsFinales.ResumeLayout(False)
        Me.frObsFinales.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents frObsFinales As System.Windows.Forms.Panel
    Friend WithEvents txtObsFinales As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoObsFinales As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
End Class
