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

''' <summary>Si el listado deja algo que enseñar: alguna tabla de la base de informes con filas, las que el visor
''' (frmGrafico) da al informe. Los listados de caja y ventas llenan cada uno sus tablas, no solo la tabla informes.</summary>
Friend Module VisorInformes
    Friend Function HayDatos(bdInformes As Utilidades.ConexionBD) As Boolean
        For Each tabla As DataRow In bdInformes._conexion.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing, "TABLE"}).Rows
            Dim datos As DataTable = bdInformes.ConsultaBD_DataTable("select * from [" & tabla("TABLE_NAME") & "]")
            If datos IsNot Nothing AndAlso datos.Rows.Count > 0 Then Return True
        Next
        Return False
    End Function
End Module
