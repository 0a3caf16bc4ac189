<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelTarjetaRegalo
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelTarjetaRegalo))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdAplicaTRegalo = New System.Windows.Forms.Button()
        Me.cmdCancelaTRegalo = New System.Windows.Forms.Button()
        Me.frNoExisteVale = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblCaducidad = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblEmpleado = New System.Windows.Forms.Label()
        Me.lblFactura = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtnumVale = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.frNoExisteVale.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdAplicaTRegalo)
        Me.Panel1.Controls.Add(Me.cmdCancelaTRegalo)
        Me.Panel1.Controls.Add(Me.frNoExisteVale)
        Me.Panel1.Controls.Add(Me.txtnumVale)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(328, 118)
        Me.Panel1.TabIndex = 1
        '
        'cmdAplicaTRegalo
        '
        Me.cmdAplicaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdAplicaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAplicaTRegalo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAplicaTRegalo.Image = CType(resources.GetObject("cmdAplicaTRegalo.Image"), System.Drawing.Image)
        Me.cmdAplicaTRegalo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAplicaTRegalo.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cmdAplicaTRegalo.Location = New System.Drawing.Point(8, 86)
        Me.cmdAplicaTRegalo.Name = "cmdAplicaTRegalo"
        Me.cmdAplicaTRegalo.Size = New System.Drawing.Size(153, 29)
        Me.cmdAplicaTRegalo.TabIndex = 23
        Me.cmdAplicaTRegalo.Text = "Cobrar con T.Regalo"
        Me.cmdAplicaTRegalo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAplicaTRegalo.UseVisualStyleBackColor = True
        '
        'cmdCancelaTRegalo
        '
        Me.cmdCancelaTRegalo.BackColor = System.Drawing.Color.White
        Me.cmdCancelaTRegalo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelaTRegalo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelaTRegalo.Image = CType(resources.GetObject("cmdCancelaTRegalo.Image"), System.Drawing.Image)
        Me.cmdCancelaTRegalo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelaTRegalo.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cmdCancelaTRegalo.Location = New System.Drawing.Point(162, 86)
        Me.cmdCancelaTRegalo.Name = "cmdCancelaTRegalo"
        Me.cmdCancelaTRegalo.Size = New System.Drawing.Size(97, 29)
        Me.cmdCancelaTRegalo.TabIndex = 24
        Me.cmdCancelaTRegalo.Text = "Salir"
        Me.cmdCancelaTRegalo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelaTRegalo.UseVisualStyleBackColor = True
        '
        'frNoExisteVale
        '
        Me.frNoExisteVale.Controls.Add(Me.Panel2)
        Me.frNoExisteVale.Controls.Add(Me.Label16)
        Me.frNoExisteVale.Location = New System.Drawing.Point(265, 6)
        Me.frNoExisteVale.Name = "frNoExisteVale"
        Me.frNoExisteVale.Size = New System.Drawing.Size(60, 108)
        Me.frNoExisteVale.TabIndex = 22
        Me.frNoExisteVale.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblFecha)
        Me.Panel2.Controls.Add(Me.lblCaducidad)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblEmpleado)
        Me.Panel2.Controls.Add(Me.lblFactura)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(4, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(52, 47)
        Me.Panel2.TabIndex = 0
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.Location = New System.Drawing.Point(3, 144)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(79, 16)
        Me.lblFecha.TabIndex = 11
        Me.lblFecha.Text = "(Sin especificar)"
        '
        'lblCaducidad
        '
        Me.lblCaducidad.AutoSize = True
        Me.lblCaducidad.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaducidad.Location = New System.Drawing.Point(3, 170)
        Me.lblCaducidad.Name = "lblCaducidad"
        Me.lblCaducidad.Size = New System.Drawing.Size(79, 16)
        Me.lblCaducidad.TabIndex = 10
        Me.lblCaducidad.Text = "(Sin especificar)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Datos"
        '
        'lblEmpleado
        '
        Me.lblEmpleado.AutoSize = True
        Me.lblEmpleado.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpleado.Location = New System.Drawing.Point(3, 118)
        Me.lblEmpleado.Name = "lblEmpleado"
        Me.lblEmpleado.Size = New System.Drawing.Size(79, 16)
        Me.lblEmpleado.TabIndex = 4
        Me.lblEmpleado.Text = "(Sin especificar)"
        '
        'lblFactura
        '
        Me.lblFactura.AutoSize = True
        Me.lblFactura.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFactura.Location = New System.Drawing.Point(3, 92)
        Me.lblFactura.Name = "lblFactura"
        Me.lblFactura.Size = New System.Drawing.Size(79, 16)
        Me.lblFactura.TabIndex = 2
        Me.lblFactura.Text = "(Sin especificar)"
        Me.lblFactura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Fecha"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 169)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Empleado"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Factura"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 26)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "N°. Vale"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtnumVale
        '
        Me.txtnumVale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtnumVale.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnumVale.Location = New System.Drawing.Point(90, 6)
        Me.txtnumVale.Name = "txtnumVale"
        Me.txtnumVale.Size = New System.Drawing.Size(169, 26)
        Me.txtnumVale.TabIndex = 16
        Me.txtnumVale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 26)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Tarjeta regalo N° "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSelTarjetaRegalo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 118)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSelTarjetaRegalo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSelTarjetaRegalo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frNoExisteVale.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdAplicaTRegalo As Button
    Friend WithEvents cmdCancelaTRegalo As Button
    Friend WithEvents frNoExisteVale As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblFecha As Label
    Friend WithEvents lblCaducidad As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblEmpleado As Label
    Friend WithEvents lblFactura As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtnumVale As TextBox
    Friend WithEvents Label15 As Label
End Class
