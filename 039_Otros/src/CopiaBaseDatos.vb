Imports System.Data.OleDb
Imports System.IO

''' <summary>Las formas de copiar una base de datos que pide Form1.</summary>
Public Enum TipoCopiaBaseDatos
    CompactarBaseDatos
End Enum

Public Module CopiaBaseDatos

    ''' <summary>
    ''' Copia la base de datos origen en destino. CompactarBaseDatos la escribe compactada, como hace el
    ''' motor al compactar: destino no puede existir, salvo que sobrescribir pida borrarlo antes.
    ''' </summary>
    Public Sub CopiarBasedeDatos(ByVal origen As String, ByVal claveOrigen As String, ByVal destino As String, ByVal claveDestino As String, ByVal tipo As TipoCopiaBaseDatos, ByVal sobrescribir As Boolean)
        If sobrescribir AndAlso File.Exists(destino) Then File.Delete(destino)
        If Not File.Exists(origen) Then Throw New FileNotFoundException("No se encuentra la base de datos " & origen, origen)
        Using conexion As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & origen & ";Jet OLEDB:Database Password=" & claveOrigen & ";")
            conexion.Open()
            Using cmd As New OleDbCommand("VACUUM INTO ?", conexion)
                cmd.Parameters.AddWithValue("destino", Path.GetFullPath(destino.Replace("\"c, Path.DirectorySeparatorChar)))
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module
