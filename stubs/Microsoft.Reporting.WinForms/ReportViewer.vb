' Stand-in for the ReportViewer WinForms control (Microsoft.Reporting.WinForms), a report renderer not served here.
' It draws no .rdlc layout: RefreshReport shows the data tables handed to the report in grids, and they stay in
' LocalReport.DataSources (and in ReportViewer.Mostrados, one entry per report shown) where a test can read them.
' Render gives the same tables as tab-separated text.
Imports System.Collections.ObjectModel
Imports System.Drawing.Printing
Imports System.Text
Imports System.Windows.Forms

Namespace Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits UserControl

        ''' <summary>Each report refreshed in this process, as it was when shown.</summary>
        Public Shared ReadOnly Mostrados As New List(Of LocalReport)

        Public ReadOnly Property LocalReport As New LocalReport
        Public ReadOnly Property PrinterSettings As New PrinterSettings

        Public Sub RefreshReport()
            Controls.Clear()
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
            For Each ds In LocalReport.DataSources
                Dim tabla = TryCast(ds.Value, DataTable)
                If tabla Is Nothing AndAlso TypeOf ds.Value Is DataView Then tabla = CType(ds.Value, DataView).ToTable()
                panel.Controls.Add(New DataGridView With {.DataSource = tabla, .Width = 600, .Height = 300, .ReadOnly = True})
            Next
            Controls.Add(panel)
            Mostrados.Add(LocalReport)
        End Sub
    End Class

    Public Class LocalReport
        Public Property ReportEmbeddedResource As String
        Public Property ReportPath As String
        Public Property EnableExternalImages As Boolean
        Public ReadOnly Property DataSources As New ReportDataSourceCollection
        Public Event SubreportProcessing As SubreportProcessingEventHandler

        ''' <summary>The tables of the report as text, one line per row, cells separated by tabs.</summary>
        Public Function Render(format As String, deviceInfo As String, ByRef mimeType As String, ByRef encoding As String,
                               ByRef fileNameExtension As String, ByRef streams As String(), ByRef warnings As Warning()) As Byte()
            Dim texto As New StringBuilder
            For Each ds In DataSources
                Dim tabla = TryCast(ds.Value, DataTable)
                If tabla Is Nothing Then Continue For
                texto.AppendLine(ds.Name)
                For Each fila As DataRow In tabla.Rows
                    texto.AppendLine(String.Join(vbTab, fila.ItemArray.Select(Function(v) Convert.ToString(v))))
                Next
            Next
            mimeType = "text/plain" : encoding = "utf-8" : fileNameExtension = "txt"
            streams = New String() {} : warnings = New Warning() {}
            Return System.Text.Encoding.UTF8.GetBytes(texto.ToString())
        End Function
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            Me.Name = name : Me.Value = value
        End Sub
    End Class

    Public Class ReportDataSourceCollection
        Inherits Collection(Of ReportDataSource)
    End Class

    Public Delegate Sub SubreportProcessingEventHandler(sender As Object, e As SubreportProcessingEventArgs)

    Public Class SubreportProcessingEventArgs
        Inherits EventArgs
        Public ReadOnly Property DataSources As New ReportDataSourceCollection
    End Class

    Public Class Warning
    End Class

End Namespace
