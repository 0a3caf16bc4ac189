' Reads the disco and procesador values from the first row of the equipos table in an OLE DB
' database in the startup folder, returning them through the ByRef parameters.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Outputs are cleared first, so callers get empty strings when the table has no rows.
        disco = ""
        procesador = ""
        Dim cadena As String = "Provider =" + Utilidades.ConexionConfig.Proveedor + ";Data Source=" + Application.StartupPath + "\" + Utilidades.ConexionConfig.NombreBBDD

        Dim conn As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadena)
        conn.Open()
        Try
            Dim objConexio As New Utilidades.ConexionBD(conn)
            Dim valoresred As DataTableReader = objConexio.ConsultaBD_DataTableReader("SELECT * from equipos ")
            ' Only the first row is read; any other rows are ignored.
            If valoresred.Read Then
                disco = valoresred("disco")
                procesador = valoresred("procesador")
            End If
        Finally
            ' Closing in Finally releases the connection even when the query or a field read
            ' throws.
            conn.Close()
        End Try
    End Sub


End Class
