''' <summary>A parameter of a query: its name (as in the SQL, without @) and its value.</summary>
Public Structure ClaveValor
    Public clave As String
    Public valor As Object
End Structure

Partial Public Class ConexionBD

    ''' <summary>
    ''' A query with parameters (004's voucher reading): the values go in the order given, as OLE DB passes
    ''' them by position. Returns Nothing when the query fails, as the query without parameters does.
    ''' </summary>
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String, ByVal parametros() As ClaveValor) As DataTableReader
        Try
            Using cmd As New OleDb.OleDbCommand(consulta, _conexion)
                For Each p As ClaveValor In parametros
                    cmd.Parameters.AddWithValue("@" & p.clave, p.valor)
                Next
                Using da As New OleDb.OleDbDataAdapter(cmd)
                    Dim dt As New DataTable()
                    da.Fill(dt)
                    Return dt.CreateDataReader()
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
