' Reads the Disco and Procesador columns from the first row of table datoscentro in
' DatosCentro.mdf, located in the startup folder and opened via the ACE OLE DB provider. Both
' ByRef outputs are reset to empty first, so they remain empty when no row exists.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)


        disco = ""

        procesador = ""

        Dim path As String = "provider= Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\DatosCentro.mdf"
        Dim cn = New OleDb.OleDbConnection(path)
        cn.Open()
        Try
            Dim cnn As Utilidades.ConexionBD = New Utilidades.ConexionBD(cn)
            Dim dt As DataTableReader

            dt = cnn.ConsultaBD_DataTableReader("Select * From datoscentro")
            If dt.Read Then

                disco = dt.Item("Disco")
                procesador = dt.Item("Procesador")

            End If

        Finally
            cn.Close()
        End Try

    End Sub

End Class
