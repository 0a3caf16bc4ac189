<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEmpleados
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fr_Empleados As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents cmdSalir As Button
    ''' <summary>
    ''' Requerido por el Diseñador de Windows Forms
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmpleados))
        Me.fr_Empleados = New System.Windows.Forms.Panel()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.fr_Empleados.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_Empleados
        '
        Me.fr_Empleados.Controls.Add(Me.cmdSalir)
        Me.fr_Empleados.Controls.Add(Me.Label10)
        Me.fr_Empleados.Controls.Add(Me.panelEmpleados)
        Me.fr_Empleados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fr_Empleados.Location = New System.Drawing.Point(0, 0)
        Me.fr_Empleados.Name = "fr_Empleados"
        Me.fr_Empleados.Size = New System.Drawing.Size(784, 561)
        Me.fr_Empleados.TabIndex = 0
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(9, 2)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(109, 56)
        Me.cmdSalir.TabIndex = 4
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(185, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(351, 50)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "AGREGAR EMPLEADO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelEmpleados
        '
        Me.panelEmpleados.ColorActivado = True
        Me.panelEmpleados.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.panelEmpleados.ColorVisible = True
        Me.panelEmpleados.FlechaDerVisible = True
        Me.panelEmpleados.FlechaIzqVisible = True
        Me.panelEmpleados.Location = New System.Drawing.Point(5, 50)
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = 4
        Me.panelEmpleados.NumFilasPanelInterno = 4
        Me.panelEmpleados.Size = New System.Drawing.Size(777, 504)
        Me.panelEmpleados.TabIndex = 0
        '
        'frmEmpleados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.fr_Empleados)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmEmpleados"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEmpleados"
        Me.TopMost = True
        Me.fr_Empleados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
End Class
