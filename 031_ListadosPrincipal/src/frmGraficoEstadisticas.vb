''' <summary>
''' Builds the statistics report form: construction rescales it through Principal.tam, loading fills
''' the Informes and SubInformes tables and binds Informes to the main report, and each subreport
''' receives SubInformes when processed.
''' </summary>
Public Class frmGraficoEstadisticas
    Dim anchoOrigen As Double
    Dim altoOrigen As Double

    Sub New()
        lanzarPrincipal()
    End Sub

    Sub lanzarPrincipal()
        ' Llamada requerida por el diseñador.
        InitializeComponent()
        ' Add cualquier inicialización después de la llamada a InitializeComponent().
        Principal.tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen, True)
        ' Once rescaled, the stored dimensions become the form's actual size.
        anchoOrigen = Me.Width
        altoOrigen = Me.Height
        Principal.colorletralabel = Principal.col.Obtenercolorletra
    End Sub




    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)

        Me.SubInformesTableAdapter.Fill(Me.InformesDataSet.SubInformes)

        ' The handler must be attached before RefreshReport so subreports find their data when
        ' rendering.
        AddHandler ReportViewer1.LocalReport.SubreportProcessing, AddressOf infoParametros


        Dim reportDataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource()

        ' This name has to match the dataset name in the report definition.
        reportDataSource1.Name = "DataSet1"
        reportDataSource1.Value = Me.InformesDataSet.Informes

        Me.ReportViewer1.LocalReport.DataSources.Add(reportDataSource1)

        Me.ReportViewer1.RefreshReport()

    End Sub

    Sub infoParametros(sender As Object, e As Microsoft.Reporting.WinForms.SubreportProcessingEventArgs)

        Dim reportDataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource()
        reportDataSource1.Name = "DataSet1"
        reportDataSource1.Value = Me.InformesDataSet.SubInformes
        ' Every subreport gets the whole SubInformes table, not filtered by its parameters.
        e.DataSources.Add(reportDataSource1)

    End Sub


End Class
