' Fills two ByRef strings with the disco and procesador columns of the first Parametro row from
' the Access database in the startup folder.
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Callers get empty strings when the table has no rows.
        disco = ""
        procesador = ""

        Dim cadenaConexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "/bas_datos/basDatos_Empleados.accdb;Persist Security Info=False;"
        Dim conBD As New OleDb.OleDbConnection(cadenaConexion)
        ' Opened outside Try, so a failed Open throws without reaching Close.
        conBD.Open()
        Try
            Dim cBD As New Utilidades.ConexionBD(conBD)

            Dim dr As DataTableReader
            Dim txtSql As String = "Select * from Parametro "
            dr = cBD.ConsultaBD_DataTableReader(txtSql)
            If dr.Read Then
                disco = dr.Item("disco")
                procesador = dr.Item("procesador")
            End If
        Finally
            ' Runs even when the query or reading fails.
            conBD.Close()
        End Try
    End Sub
End Class
