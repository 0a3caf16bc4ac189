<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PanelTactil1 = New PanelTactil.PanelTactil()
        Me.SuspendLayout()
        '
        'PanelTactil1
        '
        Me.PanelTactil1.ColorActivado = True
        Me.PanelTactil1.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.PanelTactil1.ColorVisible = True
        Me.PanelTactil1.FlechaDerVisible = True
        Me.PanelTactil1.FlechaIzqVisible = True
        Me.PanelTactil1.Location = New System.Drawing.Point(112, 263)
        Me.PanelTactil1.MovimientoActivado = True
        Me.PanelTactil1.MovimientoVisible = True
        Me.PanelTactil1.Name = "PanelTactil1"
        Me.PanelTactil1.NumColumnasPanelInterno = 10
        Me.PanelTactil1.NumFilasPanelInterno = 5
        Me.PanelTactil1.Size = New System.Drawing.Size(968, 525)
        Me.PanelTactil1.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1080, 784)
        Me.Controls.Add(Me.PanelTactil1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelTactil1 As PanelTactil.PanelTactil
End Class
