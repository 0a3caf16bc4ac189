<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmpleados
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents fr_Empleados As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fr_Empleados = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.fr_Empleados.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_Empleados
        '
        Me.fr_Empleados.Controls.Add(Me.Label10)
        Me.fr_Empleados.Controls.Add(Me.panelEmpleados)
        Me.fr_Empleados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fr_Empleados.Location = New System.Drawing.Point(0, 0)
        Me.fr_Empleados.Name = "fr_Empleados"
        Me.fr_Empleados.Size = New System.Drawing.Size(532, 342)
        Me.fr_Empleados.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(98, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(331, 31)
        Me.Label10.TabIndex = 97
        Me.Label10.Text = "EMPLEADOS"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelEmpleados
        '
        Me.panelEmpleados.ColorActivado = True
        Me.panelEmpleados.ColorVisible = False
        Me.panelEmpleados.FlechaDerVisible = False
        Me.panelEmpleados.FlechaIzqVisible = False
        Me.panelEmpleados.Location = New System.Drawing.Point(0, 0)
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = 2
        Me.panelEmpleados.NumFilasPanelInterno = 5
        Me.panelEmpleados.Size = New System.Drawing.Size(530, 340)
        Me.panelEmpleados.TabIndex = 96
        '
        'frmEmpleados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 342)
        Me.Controls.Add(Me.fr_Empleados)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmEmpleados"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEmpleados"
        Me.fr_Empleados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
