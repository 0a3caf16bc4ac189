Imports Microsoft.Reporting.WinForms

''' <summary>
''' The preview of a label sheet report: it hands the sheets of tabla to the report, one row per label slot.
''' </summary>
Public Class frmGrafico
    Inherits Form

    Public tabla As List(Of DatosListados)
    Friend ReadOnly ReportViewer1 As New ReportViewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Size = New Size(900, 700)
        Controls.Add(ReportViewer1)
    End Sub

    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim datos As New DataTable("DatosListados")
        datos.Columns.Add("Posicion", GetType(Integer))
        datos.Columns.Add("Texto")
        datos.Columns.Add("Codigo")
        datos.Columns.Add("Numero", GetType(Double))
        datos.Columns.Add("TallaColor")
        For Each hoja In tabla
            For i = 1 To 44
                datos.Rows.Add(i, hoja.Textos(i), hoja.Codigos(i), hoja.Numeros(i), hoja.TallasColores(i))
            Next
        Next
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource With {.Name = "DataSet1", .Value = datos})
        ReportViewer1.RefreshReport()
    End Sub
End Class
