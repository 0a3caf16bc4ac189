<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDinDeposito
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDinDeposito))
        Me.frInfoDinDep = New System.Windows.Forms.Panel()
        Me.cmdCancelarDinDep = New System.Windows.Forms.Button()
        Me.cmdAceptarDinDep = New System.Windows.Forms.Button()
        Me.lblNomclienteDindep = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDinDep = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.frInfoDinDep.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'frInfoDinDep
        '
        Me.frInfoDinDep.Controls.Add(Me.cmdCancelarDinDep)
        Me.frInfoDinDep.Controls.Add(Me.cmdAceptarDinDep)
        Me.frInfoDinDep.Controls.Add(Me.lblNomclienteDindep)
        Me.frInfoDinDep.Controls.Add(Me.Label6)
        Me.frInfoDinDep.Controls.Add(Me.Panel2)
        Me.frInfoDinDep.Location = New System.Drawing.Point(2, 9)
        Me.frInfoDinDep.Name = "frInfoDinDep"
        Me.frInfoDinDep.Size = New System.Drawing.Size(276, 104)
        Me.frInfoDinDep.TabIndex = 45
        '
        'cmdCancelarDinDep
        '
        Me.cmdCancelarDinDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdCancelarDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarDinDep.Image = CType(resources.GetObject("cmdCancelarDinDep.Image"), System.Drawing.Image)
        Me.cmdCancelarDinDep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarDinDep.Location = New System.Drawing.Point(192, 13)
        Me.cmdCancelarDinDep.Name = "cmdCancelarDinDep"
        Me.cmdCancelarDinDep.Size = New System.Drawing.Size(74, 37)
        Me.cmdCancelarDinDep.TabIndex = 49
        Me.cmdCancelarDinDep.Text = "Sin Pago"
        Me.cmdCancelarDinDep.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdCancelarDinDep.UseVisualStyleBackColor = False
        '
        'cmdAceptarDinDep
        '
        Me.cmdAceptarDinDep.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAceptarDinDep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarDinDep.Image = CType(resources.GetObject("cmdAceptarDinDep.Image"), System.Drawing.Image)
        Me.cmdAceptarDinDep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarDinDep.Location = New System.Drawing.Point(8, 13)
        Me.cmdAceptarDinDep.Name = "cmdAceptarDinDep"
        Me.cmdAceptarDinDep.Size = New System.Drawing.Size(74, 37)
        Me.cmdAceptarDinDep.TabIndex = 48
        Me.cmdAceptarDinDep.Text = "Ok"
        Me.cmdAceptarDinDep.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdAceptarDinDep.UseVisualStyleBackColor = False
        '
        'lblNomclienteDindep
        '
        Me.lblNomclienteDindep.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomclienteDindep.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomclienteDindep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomclienteDindep.Location = New System.Drawing.Point(100, 61)
        Me.lblNomclienteDindep.Name = "lblNomclienteDindep"
        Me.lblNomclienteDindep.Size = New System.Drawing.Size(171, 36)
        Me.lblNomclienteDindep.TabIndex = 6
        Me.lblNomclienteDindep.Text = "Nombre de Cliente"
        Me.lblNomclienteDindep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 36)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Entregado:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Panel2.Controls.Add(Me.txtDinDep)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(8, 61)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(263, 36)
        Me.Panel2.TabIndex = 2
        '
        'txtDinDep
        '
        Me.txtDinDep.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDinDep.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDinDep.Location = New System.Drawing.Point(69, 8)
        Me.txtDinDep.MaxLength = 10
        Me.txtDinDep.Name = "txtDinDep"
        Me.txtDinDep.ReadOnly = True
        Me.txtDinDep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDinDep.Size = New System.Drawing.Size(186, 19)
        Me.txtDinDep.TabIndex = 1
        Me.txtDinDep.Text = "0"
        Me.txtDinDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 23)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "$"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDinDeposito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(282, 118)
        Me.Controls.Add(Me.frInfoDinDep)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDinDeposito"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDinDeposito"
        Me.frInfoDinDep.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frInfoDinDep As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarDinDep As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDinDep As System.Windows.Forms.Button
    Friend WithEvents lblNomclienteDindep As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtDinDep As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
