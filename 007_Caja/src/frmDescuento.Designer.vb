<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDescuento
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDescuento))
        Me.frDescuento = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtDescuento = New System.Windows.Forms.TextBox()
        Me.lblDescPorcentaje = New System.Windows.Forms.Label()
        Me.lblDescImporte = New System.Windows.Forms.Label()
        Me.cmdCancelarDescuento = New System.Windows.Forms.Button()
        Me.cmdAceptarDescuento = New System.Windows.Forms.Button()
        Me.lblInfoDescuento = New System.Windows.Forms.Label()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.frDescuento.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'frDescuento
        '
        Me.frDescuento.BackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.frDescuento.Controls.Add(Me.BotonAyuda1)
        Me.frDescuento.Controls.Add(Me.Panel4)
        Me.frDescuento.Controls.Add(Me.cmdCancelarDescuento)
        Me.frDescuento.Controls.Add(Me.cmdAceptarDescuento)
        Me.frDescuento.Controls.Add(Me.lblInfoDescuento)
        Me.frDescuento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frDescuento.Location = New System.Drawing.Point(0, 0)
        Me.frDescuento.Name = "frDescuento"
        Me.frDescuento.Size = New System.Drawing.Size(283, 142)
        Me.frDescuento.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtDescuento)
        Me.Panel4.Controls.Add(Me.lblDescPorcentaje)
        Me.Panel4.Controls.Add(Me.lblDescImporte)
        Me.Panel4.Location = New System.Drawing.Point(125, 33)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(50, 22)
        Me.Panel4.TabIndex = 56
        '
        'txtDescuento
        '
        Me.txtDescuento.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold)
        Me.txtDescuento.Location = New System.Drawing.Point(4, -1)
        Me.txtDescuento.Name = "txtDescuento"
        Me.txtDescuento.Size = New System.Drawing.Size(42, 26)
        Me.txtDescuento.TabIndex = 289
        '
        'lblDescPorcentaje
        '
        Me.lblDescPorcentaje.AutoSize = True
        Me.lblDescPorcentaje.Font = New System.Drawing.Font("Segoe UI", 20.25!)
        Me.lblDescPorcentaje.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDescPorcentaje.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescPorcentaje.Location = New System.Drawing.Point(36, 10)
        Me.lblDescPorcentaje.Name = "lblDescPorcentaje"
        Me.lblDescPorcentaje.Size = New System.Drawing.Size(25, 40)
        Me.lblDescPorcentaje.TabIndex = 266
        Me.lblDescPorcentaje.Text = "%"
        Me.lblDescPorcentaje.Visible = False
        '
        'lblDescImporte
        '
        Me.lblDescImporte.AutoSize = True
        Me.lblDescImporte.Font = New System.Drawing.Font("Segoe UI", 20.25!)
        Me.lblDescImporte.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDescImporte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescImporte.Location = New System.Drawing.Point(36, 8)
        Me.lblDescImporte.Name = "lblDescImporte"
        Me.lblDescImporte.Size = New System.Drawing.Size(24, 40)
        Me.lblDescImporte.TabIndex = 264
        Me.lblDescImporte.Text = "€"
        Me.lblDescImporte.Visible = False
        '
        'cmdCancelarDescuento
        '
        Me.cmdCancelarDescuento.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.cmdCancelarDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarDescuento.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarDescuento.Image = CType(resources.GetObject("cmdCancelarDescuento.Image"), System.Drawing.Image)
        Me.cmdCancelarDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarDescuento.Location = New System.Drawing.Point(143, 62)
        Me.cmdCancelarDescuento.Name = "cmdCancelarDescuento"
        Me.cmdCancelarDescuento.Size = New System.Drawing.Size(133, 66)
        Me.cmdCancelarDescuento.TabIndex = 262
        Me.cmdCancelarDescuento.Text = "Cancelar"
        Me.cmdCancelarDescuento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarDescuento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelarDescuento.UseVisualStyleBackColor = False
        '
        'cmdAceptarDescuento
        '
        Me.cmdAceptarDescuento.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.cmdAceptarDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarDescuento.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarDescuento.Image = CType(resources.GetObject("cmdAceptarDescuento.Image"), System.Drawing.Image)
        Me.cmdAceptarDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarDescuento.Location = New System.Drawing.Point(4, 62)
        Me.cmdAceptarDescuento.Name = "cmdAceptarDescuento"
        Me.cmdAceptarDescuento.Size = New System.Drawing.Size(135, 66)
        Me.cmdAceptarDescuento.TabIndex = 261
        Me.cmdAceptarDescuento.Text = "Aceptar"
        Me.cmdAceptarDescuento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarDescuento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptarDescuento.UseVisualStyleBackColor = False
        '
        'lblInfoDescuento
        '
        Me.lblInfoDescuento.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblInfoDescuento.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfoDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoDescuento.Location = New System.Drawing.Point(19, 17)
        Me.lblInfoDescuento.Name = "lblInfoDescuento"
        Me.lblInfoDescuento.Size = New System.Drawing.Size(235, 47)
        Me.lblInfoDescuento.TabIndex = 260
        Me.lblInfoDescuento.Text = "DESCUENTO"
        Me.lblInfoDescuento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(4, 3)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(36, 32)
        Me.BotonAyuda1.TabIndex = 1
        Me.BotonAyuda1.WebAyuda = "www.ixvetec.es/clinicaspv/pdf/Facturas_Devoluciones.pdf"
        '
        'frmDescuento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(283, 142)
        Me.Controls.Add(Me.frDescuento)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDescuento"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDescuento"
        Me.frDescuento.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frDescuento As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtDescuento As System.Windows.Forms.TextBox
    Friend WithEvents lblDescPorcentaje As System.Windows.Forms.Label
    Friend WithEvents lblDescImporte As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDescuento As System.Windows.Forms.Button
    Friend WithEvents lblInfoDescuento As System.Windows.Forms.Label
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
End Class
