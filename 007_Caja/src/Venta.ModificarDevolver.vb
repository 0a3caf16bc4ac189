' Edits and returns sales in the partial Venta class. Edited or deleted grid rows are written to
' the temporary sale tables, and the on-screen total is then recomputed from the database.
' Read-only checks inspect an invoice or receipt for customer debt, gift card use and returned
' units. DevolverVenta runs the return path: it reads the sale date, takes a new temporary sale
' number, copies header and detail to the temporary tables and, when AppGlobals.AutoUpdate is set,
' resets new-income dates. Where esBoleta is used, it picks receipt columns instead of invoice
' columns.
Imports System.Collections.Generic
Imports Utilidades
Imports App

Partial Public Class Venta

#Region "Modificar Fila Venta"

    Public Sub ModificarFilaVenta(ByVal bd As Utilidades.ConexionBD, ByVal numventa As Long, ByVal filaGrid As DataGridViewRow, ByVal listaEmpleadosVenta As List(Of Object), ByVal cajaTotal As TextBox)
        'Se suman los productos modificados
        SaveSaleRow(bd, filaGrid, EmbeddedData.ReadInt32(54248) <> 0)

        ' Only rows whose product code equals the embedded value get per-employee entries; every
        ' other row is just saved, and then the total is refreshed.
        If filaGrid.Cells("DatagridviewTxtcodprod").Value = EmbeddedData.ReadInt32(54252) Then
            ' Single quotes in the row number and the description are doubled so each value can
            ' sit inside a SQL string literal; the detail is matched by a LIKE pattern on Numero.
            Dim idDetalle As Integer = bd.GrabacionBD("select movimiento#Codigo from movimiento inner join DetalleVenta_Temp ON DetalleVenta_Temp.movimiento#Codigo=movimiento.Codigo where Numero LIKE '%" & Convert.ToString(filaGrid.Cells("DatagridviewTxtNumFila").Value).Replace("'", "''") & StringTable.GetString(117999) & numventa & StringTable.GetString(118042) & Convert.ToString(filaGrid.Cells("DatagridviewTxtDescripcion").Value).Replace("'", "''") & "'")
            ' The row total is split evenly across the listed employees; for example, a total of
            ' 30 with three employees gives each one 10.
            Dim precioCadaUno As Double = filaGrid.Cells("DatagridviewTxtTotal").Value / listaEmpleadosVenta.Count
            ' The list is typed as Object, so every entry must be an AppGlobals.PersonRecord
            ' or the loop throws an InvalidCastException.
            For Each EmpleadoVenta As AppGlobals.PersonRecord In listaEmpleadosVenta
                'Se añaden los empleados asociados
                AñadirEmpleadoVentaCompartidaTemp(bd, numventa, EmpleadoVenta.Code, filaGrid.Cells("DatagridviewTxtNumFila").Value, AppGlobals.SaleMode, precioCadaUno, EmpleadoVenta.Value)
            Next
        End If


        ' The total is read back from the database after all the writes, so the text box reflects
        ' what was actually stored.
        ShowSaleTotal(bd, numventa, cajaTotal)

    End Sub

    ''' <summary>
    ''' The row is annulled first and then deleted from the temporary detail; the total is
    ''' recomputed only after both steps.
    ''' </summary>
    Public Sub EliminarFilaVenta(ByVal bd As Utilidades.ConexionBD, ByVal numVenta As Long, ByVal filaGrid As DataGridViewRow, ByVal cajatotal As TextBox)
        AnularDetalle_Factura_Temp(bd, numVenta, filaGrid)
        BorrarDetalle_Factura_Temp(bd, numVenta, filaGrid)

        ShowSaleTotal(bd, numVenta, cajatotal)
    End Sub
#End Region


    ''' <summary>
    ''' Returns True if any Factura row with this Codigo is flagged with customer debt; the query
    ''' always targets the Factura table whatever esBoleta holds.
    ''' </summary>
    Public Function VentaconDeudaXNumFactura(ByVal bd As Utilidades.ConexionBD, ByVal numFac As Long, ByVal esBoleta As Boolean) As Boolean
        Dim tieneDeuda As Boolean = False
        Dim CUENTA As String = "SELECT * FROM Factura WHERE Codigo=" & numFac & " AND "
        ' Only invoices marked as having customer debt match the filter.
        CUENTA &= "TieneDeudaCliente=True"
        Dim drr As DataTableReader = bd.ConsultaBD_DataTableReader(CUENTA)

        If drr.Read() Then
            tieneDeuda = True
        End If
        drr.Close()

        Return tieneDeuda
    End Function

    ''' <summary>
    ''' Returns True when the Factura row with this Codigo is flagged as having used a gift card; a
    ''' missing row gives False.
    ''' </summary>
    Public Function TarjetaRegaloUsada(ByVal bd As Utilidades.ConexionBD, ByVal numFac As Long) As Boolean
        Dim usada As Boolean = False
        Dim CUENTA As String = "SELECT * FROM Factura WHERE TarjetaRegaloUsada=True AND Codigo=" & numFac
        Dim drr As DataTableReader = bd.ConsultaBD_DataTableReader(CUENTA)

        If drr.Read() Then
            usada = True
        End If
        drr.Close()

        Return usada
    End Function


    ''' <summary>
    ''' Comprueba si la venta tiene todas las unidades sin devolver (no se ha devuelto ni una unidad) o por el contrario hay algunas unidades ya devueltas.
    ''' </summary>
    Public Function TieneUnidadesSinDevolver(ByVal bd As Utilidades.ConexionBD, ByVal numFactura As Long, ByVal esBoleta As Boolean) As Boolean
        ' Stays False when the sale has no detail lines or when a query throws, because the catch
        ' block leaves the current value.
        Dim tieneUnidadsinDevolver As Boolean = False
        Dim sinDevolver As Double = 0

        Dim devueltasTotal As Double = 0

        Try
            Dim FACTURA As String = "Factura"
            If esBoleta Then
                FACTURA = "Boleta"
            End If

            Dim CUENTA As String = "Select * From detalleventa Where detalleventa.Numero" & FACTURA & "=" & numFactura

            Dim drr As DataTableReader = bd.ConsultaBD_DataTableReader(CUENTA)
            ' Lines are checked in reader order. A line with no returns ends the loop with False.
            ' A line with some returns but units still left ends it with True. A fully returned
            ' line moves on to the next. For example, line A (2 units, 2 returned) then line B (3
            ' units, 1 returned) gives True.
            While drr.Read()

                ' Both counters are reset for each detail line, so returns are never summed across
                ' lines.
                sinDevolver = 0
                devueltasTotal = 0

                Dim CUENTA2 As String = StringTable.GetString(124149) & numFactura & StringTable.GetString(6211) & drr("ID") & StringTable.GetString(6240) & drr("NumeroFactura") & "'" & StringTable.GetString(124631)
                Dim drr2 As DataTableReader = bd.ConsultaBD_DataTableReader(CUENTA2)

                If drr2.Read() Then
                    ' A null returned value counts as zero; only the first row of the per-line
                    ' query is used.
                    devueltasTotal += IIf(IsDBNull(drr2(EmbeddedData.ReadInt32(54312))), 0, drr2(EmbeddedData.ReadInt32(54320)))
                End If


                drr2.Close()

                If devueltasTotal > 0 Then
                    Dim unidades As Double = IIf(IsDBNull(drr("unidades")), 0, drr("unidades"))
                    sinDevolver = unidades - devueltasTotal
                    If sinDevolver > 0 Then
                        tieneUnidadsinDevolver = True
                        Exit While
                    End If
                Else
                    tieneUnidadsinDevolver = False
                    Exit While
                End If

            End While
            drr.Close()

        Catch ex As Exception

        End Try

        Return tieneUnidadsinDevolver
    End Function

    ''' <summary>
    ''' Gives True as soon as any detail line of the invoice or receipt shows more than zero
    ''' returned units, and False otherwise, including when a query fails.
    ''' </summary>
    Public Function TieneUnidadesDevueltas(ByVal bd As Utilidades.ConexionBD, ByVal numFactura As Long, ByVal esBoleta As Boolean) As Boolean
        Dim tieneUnidadDevuelta As Boolean = False

        Dim unidadesTotal As Double = 0
        Dim devueltasTotal As Double = 0

        Try
            Dim FACTURA As String = "Factura"
            If esBoleta Then
                FACTURA = "Boleta"
            End If

            Dim CUENTA As String = "Select * From detalleventa Where detalleventa.Numero" & FACTURA & "=" & numFactura

            Dim drr As DataTableReader = bd.ConsultaBD_DataTableReader(CUENTA)
            While drr.Read()
                unidadesTotal = 0
                devueltasTotal = 0
                ' The per-line query is built from the sale number, the detail ID and the line's
                ' NumeroFactura, which is quoted.
                Dim CUENTA2 As String = StringTable.GetString(5741) & numFactura & StringTable.GetString(6211) & drr("ID") & StringTable.GetString(6240) & drr("NumeroFactura") & "'" & StringTable.GetString(124631)
                Dim drr3 As DataTableReader = bd.ConsultaBD_DataTableReader(CUENTA2)
                If drr3.Read() Then
                    devueltasTotal += IIf(IsDBNull(drr3(EmbeddedData.ReadInt32(54388))), 0, drr3(EmbeddedData.ReadInt32(54396)))
                End If

                drr3.Close()

                If devueltasTotal > 0 Then
                    tieneUnidadDevuelta = True
                    Exit While
                End If
            End While
            drr.Close()

        Catch ex As Exception

        End Try

        Return tieneUnidadDevuelta
    End Function

    ''' <summary>
    ''' Duplica el detalle y la cabecera de la venta en la tabla venta_temp, y todo lo relacionado directamente con ésta (usado)
    ''' Y posteriormente la anula, para luego guardar como nueva la modificada
    ''' </summary>
    Public Sub DevolverVenta(ByVal bd As Utilidades.ConexionBD, ByVal numVenta As Long, ByRef numVentaTemp As String, ByVal esBoleta As Boolean)
        ' The sale date is read before anything is copied, so the copied detail keeps the original
        ' effective date.
        Dim fecha As Date = obtenerFechaVenta(bd, numVenta, esBoleta)
        ' The new temporary sale number is passed back to the caller through the ByRef parameter.
        numVentaTemp = ObtenerNumVenta(bd)

        CopiadoTablas_Venta(bd, numVenta, numVentaTemp, esBoleta) 'Copiado de todas las tablas de la venta a la temporal
        CopyVentaToLocal(bd, numVenta, numVentaTemp, esBoleta) 'Anulacion de todas las tablas relacionadas directamente con la tabla de venta en venta_temp
        CopyDetalleToLocal(bd, numVenta, numVentaTemp, fecha, esBoleta)

        ' The movement dates are cleared first, and the alarm tables are then updated from those
        ' same columns. Because of this order, the alarm restart and expiry dates end up null as
        ' well.
        If (AppGlobals.AutoUpdate) Then
            'Se actualizan las fechas de los nuevos ingresos para mostrar en la alarma cliente suyo
            If (esBoleta) Then
                bd.GrabacionBD("Update movimiento SET movimiento.FechaInicioIngresoNuevo=NULL, movimiento.FechaFinIngresoNuevo=NULL WHERE movimiento.NumeroBoleta=" & numVenta)

                Dim numFecha As Integer = bd.GrabacionBD("UPDATE FechaAlarmaClienteSuyo INNER JOIN movimiento ON FechaAlarmaClienteSuyo.Movimiento#Codigo = movimiento.Codigo SET FechaAlarmaClienteSuyo.FechaReinicio = movimiento.FechaInicioIngresoNuevo, FechaAlarmaClienteSuyo.FechaCaducidad=movimiento.FechaFinIngresoNuevo WHERE movimiento.NumeroBoleta=" & numVenta)
                ' The temporary alarm table is joined to movimiento_temp and filtered by the
                ' original sale number, not by the new temporary number.
                Dim numFechaTemp As Integer = bd.GrabacionBD("UPDATE FechaAlarmaClienteSuyo_Temp Inner Join movimiento_temp as movimientot ON FechaAlarmaClienteSuyo_Temp.Movimiento#Codigo = movimientot.Codigo set FechaAlarmaClienteSuyo_Temp.FechaReinicio = movimientot.FechaInicioIngresoNuevo, FechaAlarmaClienteSuyo_Temp.FechaCaducidad=movimientot.FechaFinIngresoNuevo WHERE movimientot.NumeroBoleta=" & numVenta)
            Else
                Dim numMovimientos As Integer = bd.GrabacionBD("Update movimiento SET movimiento.FechaInicioIngresoNuevo=NULL, movimiento.FechaFinIngresoNuevo=NULL WHERE movimiento.NumeroFactura=" & numVenta)

                Dim numFecha As Integer = bd.GrabacionBD("UPDATE FechaAlarmaClienteSuyo INNER JOIN movimiento ON FechaAlarmaClienteSuyo.Movimiento#Codigo = movimiento.Codigo SET FechaAlarmaClienteSuyo.FechaReinicio = movimiento.FechaInicioIngresoNuevo, FechaAlarmaClienteSuyo.FechaCaducidad=movimiento.FechaFinIngresoNuevo WHERE movimiento.NumeroFactura=" & numVenta)
                Dim numFechaTemp As Integer = bd.GrabacionBD("UPDATE FechaAlarmaClienteSuyo_Temp Inner Join movimiento_temp as movimientot ON FechaAlarmaClienteSuyo_Temp.Movimiento#Codigo = movimientot.Codigo set FechaAlarmaClienteSuyo_Temp.FechaReinicio = movimientot.FechaInicioIngresoNuevo, FechaAlarmaClienteSuyo_Temp.FechaCaducidad=movimientot.FechaFinIngresoNuevo WHERE movimientot.NumeroFactura=" & numVenta)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Devuelve la fecha efectiva de la venta que deseamos duplicar
    ''' </summary>
    Public Function obtenerFechaVenta(ByVal bd As Utilidades.ConexionBD, ByVal numVenta As Long, Optional ByVal esBoleta As Boolean = False) As Date

        ' Falls back to today's date, with no time part, when no movement matches the sale number;
        ' if several match, only the first row read is used.
        Dim fecha As Date = Date.Now.Date

        Dim drr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT movimiento.FechaEfectiva FROM movimiento WHERE movimiento." & IIf(esBoleta, "NumeroBoleta", "numeroFactura") & "=" & numVenta)
        If drr.Read() Then
            fecha = drr("FechaEfectiva")
        End If
        drr.Close()

        Return fecha
    End Function

#Region "Devolucion Venta"

    ''' <summary>
    ''' Picks one of two stored queries based on esBoleta and reads only the first row. It returns
    ''' one embedded default when no row exists and another when the column is null.
    ''' </summary>
    Private Function ReadSaleValue(ByVal bd As Utilidades.ConexionBD, ByVal numVenta As Long, ByVal esBoleta As Boolean) As Long
        Dim valor As Long = EmbeddedData.ReadInt32(54808)
        Dim consulta As String = StringTable.GetString(125537) & numVenta
        If esBoleta Then
            consulta = StringTable.GetString(125642) & numVenta
        End If

        Dim drr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If drr.Read() Then
            valor = IIf(IsDBNull(drr(StringTable.GetString(4480))), EmbeddedData.ReadInt32(54812), drr(StringTable.GetString(4480)))
        End If
        drr.Close()

        Return valor
    End Function

    ''' <summary>
    ''' Writes valor against numVenta in a single statement built from two stored text fragments.
    ''' </summary>
    Private Sub ExecuteSaleUpdate(ByVal bd As Utilidades.ConexionBD, ByVal valor As Long, ByVal numVenta As Long)
        With bd
            .GrabacionBD(StringTable.GetString(125751) & valor & StringTable.GetString(119930) & numVenta)
        End With
    End Sub
#End Region

End Class
