' A form whose Load handler binds the public list tabla to its report viewer, and whose
' constructor sizes the form and sets the report's secondary color.
Imports Utilidades
Imports Reporting

Public Class frmGrafico_Nube

    Public tabla As List(Of DatosListados) = New List(Of DatosListados)

    Public Property Titulo As String
    Public Property Empresa As String
    Dim anchoFormInicial As Double
    Dim altoFormInicial As Double

    Public Sub New()
        lanzarPrincipal()
    End Sub

    Private Sub frmGrafico_Nube_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ReportViewer1.LocalReport.DataSources.Clear()
        ' The name Informe must match the dataset name in the report definition, or the report
        ' shows no data.
        ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("Informe", tabla))
        ReportViewer1.RefreshReport()


    End Sub

    Sub lanzarPrincipal()

        InitializeComponent()

        ReportQueries.Resizer.ObtenerDimensiones(anchoFormInicial, altoFormInicial)

        Call ReportQueries.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, anchoFormInicial, altoFormInicial, NumberTable.GetInt32(8764) <> 0)

        ' Overwrites the obtained dimensions with the form size after CambiarTamaño.
        anchoFormInicial = Me.Width
        altoFormInicial = Me.Height

        Dim colorLetra As Color = ReportQueries.Coloring.Obtenercolorletra

        ReportQueries.SecondaryColor = colorLetra

    End Sub

End Class
