' Shows a local report fed by the Informes table, while its subreports receive the SubInformes
' table; both tables are loaded into one dataset when the form loads.
Imports Microsoft.Reporting.WinForms

Public Class frmGrafico
    Private sngAnchoFormulario As Double
    Private sngAltoFormulario As Double

    Public Sub New()
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()
    End Sub

    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)
        Me.SubInformesTableAdapter.Fill(Me.InformesDataSet.SubInformes)
        ' Registered before RefreshReport, so each subreport rendered gets its data from
        ' infoParametros.
        AddHandler Me.ReportViewer1.LocalReport.SubreportProcessing, New SubreportProcessingEventHandler(AddressOf infoParametros)

        Dim rd1 As New ReportDataSource()
        rd1.Name = "Informes"
        rd1.Value = InformesDataSet.Informes
        ReportViewer1.LocalReport.DataSources.Add(rd1)

        Me.ReportViewer1.RefreshReport()


    End Sub

    ''' <summary>
    ''' Each subreport gets SubInformes under the name Informes, which must match the dataset name
    ''' in the subreport definition.
    ''' </summary>
    Public Sub infoParametros(sender As Object, e As SubreportProcessingEventArgs)

        Dim rd1 As New ReportDataSource()
        rd1.Name = "Informes"
        rd1.Value = InformesDataSet.SubInformes
        e.DataSources.Add(rd1)
    End Sub
End Class
