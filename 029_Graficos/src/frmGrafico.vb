' Builds the form and resizes it through the ReportQueries resizer, then, on load, fills the
' Informes table before refreshing the report viewer.
Imports System.Windows.Forms
Imports Reporting
Public Class frmGrafico

    Dim ancho, alto As Double

    Public Sub New()
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()
        Call ReportQueries.Resizer.ObtenerDimensiones(ancho, alto)
        Dim ventana = Me
        Call ReportQueries.Resizer.CambiarTamaño(ventana, Me.Width, Me.Height, ancho, alto, True)
        ' ancho and alto first receive values from ObtenerDimensiones; after resizing they are
        ' overwritten with the form's own size.
        ancho = Me.Width
        alto = Me.Height
        ReportQueries.SecondaryColor = ReportQueries.Coloring.Obtenercolorletra
    End Sub

    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)

        Me.ReportViewer1.RefreshReport()
    End Sub
End Class
