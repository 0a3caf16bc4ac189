''' <summary>Visor de los listados (ReportViewer). Sin el diseño del informe, le da las tablas de la base de informes
''' que el listado ha llenado (las que tienen filas), cada una con su nombre.</summary>
Public Class frmGrafico
    Inherits Form
    Friend WithEvents ReportViewer1 As New Microsoft.Reporting.WinForms.ReportViewer With {.Dock = DockStyle.Fill, .Name = "ReportViewer1"}
    Private conexionInformes As OleDb.OleDbConnection

    Public Sub New(_conexionInformes As OleDb.OleDbConnection)
        conexionInformes = _conexionInformes
        Controls.Add(ReportViewer1)
    End Sub

    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bd As New Utilidades.ConexionBD(conexionInformes)
        For Each tabla As DataRow In conexionInformes.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing, "TABLE"}).Rows
            Dim datos As DataTable = bd.ConsultaBD_DataTable("select * from [" & tabla("TABLE_NAME") & "]")
            If datos IsNot Nothing AndAlso datos.Rows.Count > 0 Then
                ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(CStr(tabla("TABLE_NAME")), datos))
            End If
        Next
        ReportViewer1.RefreshReport()
    End Sub
End Class
