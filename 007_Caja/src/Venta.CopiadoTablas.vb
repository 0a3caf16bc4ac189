Imports System.Data.OleDb

Partial Public Class Venta

    ''' <summary>
    ''' Copia a las tablas temporales lo relacionado directamente con una venta cerrada: sus movimientos
    ''' (movimiento a movimiento_temp, por NumeroBoleta o NumeroFactura según esBoleta) y las alarmas de cliente
    ''' de esos movimientos (FechaAlarmaClienteSuyo a FechaAlarmaClienteSuyo_Temp), con las que DevolverVenta
    ''' sigue trabajando.
    ''' </summary>
    Private Sub CopiadoTablas_Venta(ByVal bd As Utilidades.ConexionBD, ByVal numVenta As Long, ByVal numVentaTemp As String, ByVal esBoleta As Boolean)
        Dim columna As String = If(esBoleta, "NumeroBoleta", "NumeroFactura")
        For Each sql As String In {"INSERT INTO movimiento_temp SELECT * FROM movimiento WHERE " & columna & " = ?",
                                   "INSERT INTO FechaAlarmaClienteSuyo_Temp SELECT FechaAlarmaClienteSuyo.* FROM FechaAlarmaClienteSuyo INNER JOIN movimiento ON FechaAlarmaClienteSuyo.[Movimiento#Codigo] = movimiento.Codigo WHERE movimiento." & columna & " = ?"}
            Using cmd As New OleDbCommand(sql, bd._conexion)
                cmd.Parameters.AddWithValue("numVenta", numVenta)
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub
End Class
