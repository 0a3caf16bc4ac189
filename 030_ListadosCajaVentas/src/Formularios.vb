''' <summary>Visor de los listados (ReportViewer).</summary>
Public Class frmGrafico
    Inherits Form
    Friend WithEvents ReportViewer1 As New Microsoft.Reporting.WinForms.ReportViewer With {.Dock = DockStyle.Fill, .Name = "ReportViewer1"}

    Public Sub New()
        Controls.Add(ReportViewer1)
    End Sub
End Class
