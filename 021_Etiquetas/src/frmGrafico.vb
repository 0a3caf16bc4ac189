' Loads the Informes and SubInformes tables and binds them to the report viewer's local report.
' The form then either shows the report or, when nomArchivo holds a path, exports it hidden to a
' PDF file and closes. The main report reads Informes under the data source name DataSet1. Each
' subreport gets SubInformes through the SubreportProcessing handler, which is attached before the
' report is refreshed or rendered.
Imports Microsoft.Reporting.WinForms
Public Class frmGrafico
    Private dObjetivo As Double
    Private dValor As Double
    Public nomArchivo As String

    Public Sub New()

        lanzarPrincipal()

    End Sub

    Public Sub lanzarPrincipal()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub



    Private Sub frmGrafico_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim A As Integer
        A = Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)
        A = Me.SubInformesTableAdapter.Fill(Me.InformesDataSet.SubInformes)
        ' Subreports get their data only from this handler, which runs each time one is processed.
        AddHandler Me.ReportViewer1.LocalReport.SubreportProcessing, AddressOf infoParametros
        Dim reportDataSource As New Microsoft.Reporting.WinForms.ReportDataSource()
        reportDataSource.Name = "DataSet1"
        reportDataSource.Value = Me.InformesDataSet.Informes
        Me.ReportViewer1.LocalReport.DataSources.Add(reportDataSource)
        ReportViewer1.LocalReport.EnableExternalImages = True
        Me.ReportViewer1.RefreshReport()
        ' A non-empty path switches to unattended export: the form is shrunk and hidden, and
        ' saveLocalReportPDF closes it after writing.
        If nomArchivo.Length > 0 Then
            Me.Size = New Size(0, 0)
            Me.Visible = False
            Me.TopMost = False
            saveLocalReportPDF(nomArchivo)
        End If
    End Sub

    Public Sub infoParametros(sender As Object, e As SubreportProcessingEventArgs)
        Dim reportDataSource As New Microsoft.Reporting.WinForms.ReportDataSource()
        reportDataSource.Name = "DataSet1"
        ' Uses the same data source name as the main report, but bound to the SubInformes table.
        reportDataSource.Value = Me.InformesDataSet.SubInformes
        e.DataSources.Add(reportDataSource)
    End Sub

    Private Sub saveLocalReportPDF(ByVal reportPath As String)
        ' Any existing file at the path is removed before the new PDF bytes are written.
        If System.IO.File.Exists(reportPath) Then
            System.IO.File.Delete(reportPath)
        End If
        Dim Warnings() As Microsoft.Reporting.WinForms.Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim filenameExtension As String = Nothing

        Dim bytes As Byte() = Me.ReportViewer1.LocalReport.Render(
        "PDF", Nothing, mimeType, encoding, filenameExtension, streamids, Warnings)

        Dim stream As New System.IO.FileStream(reportPath, System.IO.FileMode.Create)
        stream.Write(bytes, 0, bytes.Length)
        stream.Close()
        stream.Dispose()

        Do While Not System.IO.File.Exists(reportPath)
        Loop
        Me.Close()

    End Sub

End Class
