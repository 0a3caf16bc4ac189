' Sizes the form through the shared resizer when it is built and stores the colorizer's letter
' color in shared application state, then on load fills the Informes table and binds it to the
' report viewer.
Imports Utilidades
Public Class frmGrafico

    Dim ancho As Double
    Dim alto As Double

    Public Sub New()
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        Me.InitializeComponent()

        Core.AppState.Resizer.ObtenerDimensiones(ancho, alto)
        Core.AppState.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto, frmPrincipal.var_Constantes.AJUSTAR_TAMAÑO)
        ' After resizing, ancho and alto hold the form's resulting size.
        ancho = Me.Width
        alto = Me.Height
        Dim color As Color = Core.AppState.Colorizer.Obtenercolorletra
        Core.AppState.SecondaryColor = color
    End Sub

    Private Sub frmGrafico_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)
        Dim reportedatasource As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
        ' The local report finds its data by this name, so it must match the dataset name in the
        ' report definition.
        reportedatasource.Name = "DataSet1"
        reportedatasource.Value = Me.InformesDataSet.Informes
        Me.ReportViewer1.LocalReport.DataSources.Add(reportedatasource)
        Me.ReportViewer1.RefreshReport()
    End Sub
End Class
