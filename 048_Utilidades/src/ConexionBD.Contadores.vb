Partial Public Class ConexionBD

    ' Los bloqueos de los contadores (número de factura, de venta, de bono...) que toma la venta de la caja
    ' (007) mientras lee un contador y guarda el siguiente: un candado por identificador en este programa.
    Private Shared ReadOnly _bloqueos As New Dictionary(Of Integer, Object)

    Private Shared Function Candado(ByVal id As Integer) As Object
        SyncLock _bloqueos
            If Not _bloqueos.ContainsKey(id) Then _bloqueos.Add(id, New Object)
            Return _bloqueos(id)
        End SyncLock
    End Function

    ''' <summary>Toma el bloqueo del contador id.</summary>
    Public Sub Bloqueo_IDs(ByVal id As Integer)
        Threading.Monitor.Enter(Candado(id))
    End Sub

    ''' <summary>Espera a tener el bloqueo del contador id (quien lo toma con Bloqueo_IDs ya lo tiene).</summary>
    Public Sub EspeOn_Bloqueo_IDs(ByVal id As Integer)
        Threading.Monitor.Enter(Candado(id))
        Threading.Monitor.Exit(Candado(id))
    End Sub

    ''' <summary>Suelta el bloqueo del contador id.</summary>
    Public Sub Desb_Bloqueo_IDs(ByVal id As Integer)
        If Threading.Monitor.IsEntered(Candado(id)) Then Threading.Monitor.Exit(Candado(id))
    End Sub

    ''' <summary>
    ''' Crea la fila de un contador la primera vez: en la tabla Tabla, su nombre (Parametro) en la columna ColumnaValor,
    ''' la descripción en ColumnaDescripcion y el valor en Valor, la columna que leen y modifican sus llamadores.
    ''' Devuelve las filas grabadas.
    ''' </summary>
    Public Function GrabacionBD(ByVal Tabla As String, ByVal ColumnaValor As String, ByVal separador As String, ByVal Parametro As String,
                                ByVal ColumnaDescripcion As String, ByVal Descripcion As String, ByVal modo As Integer, ByVal modoDescripcion As Integer,
                                ByVal Valor As Long) As Integer
        Try
            Using cmd As New OleDb.OleDbCommand("INSERT INTO " & Tabla & " (" & ColumnaValor & ", " & ColumnaDescripcion & ", Valor) VALUES (?, ?, ?)", _conexion)
                cmd.Parameters.AddWithValue("parametro", Parametro)
                cmd.Parameters.AddWithValue("descripcion", Descripcion)
                cmd.Parameters.AddWithValue("valor", Valor)
                Return cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
