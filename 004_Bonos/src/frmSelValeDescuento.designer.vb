<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelValeDescuento
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelValeDescuento))
        Me.frPideVale = New System.Windows.Forms.Panel()
        Me.frNoExisteVale = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblCaducidad = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEmpleado = New System.Windows.Forms.Label()
        Me.lblFactura = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblFaltaNumero = New System.Windows.Forms.Label()
        Me.cmdAplicaVale = New System.Windows.Forms.Button()
        Me.cmdCancelaVale = New System.Windows.Forms.Button()
        Me.txtnumVale = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.frPideVale.SuspendLayout()
        Me.frNoExisteVale.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'frPideVale
        '
        Me.frPideVale.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.frPideVale.Controls.Add(Me.frNoExisteVale)
        Me.frPideVale.Controls.Add(Me.lblFaltaNumero)
        Me.frPideVale.Controls.Add(Me.cmdAplicaVale)
        Me.frPideVale.Controls.Add(Me.cmdCancelaVale)
        Me.frPideVale.Controls.Add(Me.txtnumVale)
        Me.frPideVale.Controls.Add(Me.Label15)
        Me.frPideVale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frPideVale.Location = New System.Drawing.Point(0, 0)
        Me.frPideVale.Name = "frPideVale"
        Me.frPideVale.Size = New System.Drawing.Size(460, 300)
        Me.frPideVale.TabIndex = 0
        '
        'frNoExisteVale
        '
        Me.frNoExisteVale.Controls.Add(Me.Panel3)
        Me.frNoExisteVale.Controls.Add(Me.Label16)
        Me.frNoExisteVale.Location = New System.Drawing.Point(12, 158)
        Me.frNoExisteVale.Name = "frNoExisteVale"
        Me.frNoExisteVale.Size = New System.Drawing.Size(436, 135)
        Me.frNoExisteVale.TabIndex = 5
        Me.frNoExisteVale.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblFecha)
        Me.Panel3.Controls.Add(Me.lblCaducidad)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.lblEmpleado)
        Me.Panel3.Controls.Add(Me.lblFactura)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Location = New System.Drawing.Point(3, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(430, 105)
        Me.Panel3.TabIndex = 1
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.Location = New System.Drawing.Point(110, 30)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(60, 16)
        Me.lblFecha.TabIndex = 7
        Me.lblFecha.Text = ""
        '
        'lblCaducidad
        '
        Me.lblCaducidad.AutoSize = True
        Me.lblCaducidad.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaducidad.Location = New System.Drawing.Point(110, 74)
        Me.lblCaducidad.Name = "lblCaducidad"
        Me.lblCaducidad.Size = New System.Drawing.Size(60, 16)
        Me.lblCaducidad.TabIndex = 6
        Me.lblCaducidad.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = ""
        '
        'lblEmpleado
        '
        Me.lblEmpleado.AutoSize = True
        Me.lblEmpleado.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpleado.Location = New System.Drawing.Point(110, 52)
        Me.lblEmpleado.Name = "lblEmpleado"
        Me.lblEmpleado.Size = New System.Drawing.Size(60, 16)
        Me.lblEmpleado.TabIndex = 4
        Me.lblEmpleado.Text = ""
        '
        'lblFactura
        '
        Me.lblFactura.AutoSize = True
        Me.lblFactura.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFactura.Location = New System.Drawing.Point(110, 8)
        Me.lblFactura.Name = "lblFactura"
        Me.lblFactura.Size = New System.Drawing.Size(60, 16)
        Me.lblFactura.TabIndex = 3
        Me.lblFactura.Text = ""
        Me.lblFactura.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(10, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(10, 30)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(10, 52)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = ""
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(430, 20)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = ""
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFaltaNumero
        '
        Me.lblFaltaNumero.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaltaNumero.Location = New System.Drawing.Point(12, 85)
        Me.lblFaltaNumero.Name = "lblFaltaNumero"
        Me.lblFaltaNumero.Size = New System.Drawing.Size(436, 20)
        Me.lblFaltaNumero.TabIndex = 4
        Me.lblFaltaNumero.Text = ""
        Me.lblFaltaNumero.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFaltaNumero.Visible = False
        '
        'cmdAplicaVale
        '
        Me.cmdAplicaVale.BackColor = System.Drawing.Color.White
        Me.cmdAplicaVale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAplicaVale.Image = CType(resources.GetObject("cmdAplicaVale.Image"), System.Drawing.Image)
        Me.cmdAplicaVale.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAplicaVale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAplicaVale.Location = New System.Drawing.Point(130, 110)
        Me.cmdAplicaVale.Name = "cmdAplicaVale"
        Me.cmdAplicaVale.Size = New System.Drawing.Size(95, 40)
        Me.cmdAplicaVale.TabIndex = 1
        Me.cmdAplicaVale.Text = ""
        Me.cmdAplicaVale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAplicaVale.UseVisualStyleBackColor = False
        '
        'cmdCancelaVale
        '
        Me.cmdCancelaVale.BackColor = System.Drawing.Color.White
        Me.cmdCancelaVale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelaVale.Image = CType(resources.GetObject("cmdCancelaVale.Image"), System.Drawing.Image)
        Me.cmdCancelaVale.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelaVale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelaVale.Location = New System.Drawing.Point(235, 110)
        Me.cmdCancelaVale.Name = "cmdCancelaVale"
        Me.cmdCancelaVale.Size = New System.Drawing.Size(95, 40)
        Me.cmdCancelaVale.TabIndex = 2
        Me.cmdCancelaVale.Text = ""
        Me.cmdCancelaVale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelaVale.UseVisualStyleBackColor = False
        '
        'txtnumVale
        '
        Me.txtnumVale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtnumVale.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnumVale.Location = New System.Drawing.Point(130, 50)
        Me.txtnumVale.Name = "txtnumVale"
        Me.txtnumVale.Size = New System.Drawing.Size(200, 29)
        Me.txtnumVale.TabIndex = 0
        Me.txtnumVale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(436, 30)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = ""
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSelValeDescuento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 300)
        Me.Controls.Add(Me.frPideVale)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSelValeDescuento"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSelValeDescuento"
        Me.frPideVale.ResumeLayout(False)
        Me.frPideVale.PerformLayout()
        Me.frNoExisteVale.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frPideVale As System.Windows.Forms.Panel
    Friend WithEvents frNoExisteVale As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblCaducidad As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblEmpleado As System.Windows.Forms.Label
    Friend WithEvents lblFactura As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblFaltaNumero As System.Windows.Forms.Label
    Friend WithEvents cmdAplicaVale As System.Windows.Forms.Button
    Friend WithEvents cmdCancelaVale As System.Windows.Forms.Button
    Friend WithEvents txtnumVale As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
