' Supplies cash-report figures read through Connection.ConsultaBD_DataTableReader. Query text is
' built from resource strings plus the shared FromDate, ToDate, tiendaSel, TerminalListado and
' CashClosureId fields. The opening balance and withdrawals are fetched only for a single-day
' range and otherwise return 0, while expenses cover any range. ObtenerVentas returns formatted
' detail lines and, as side effects, adds into the shared ExtraIncome and PaymentTotals fields,
' which it never clears.
Imports System.Drawing.Printing
Imports Utilidades
Imports Resources

Partial Public Class Listados_Caja

    ''' <summary>
    ''' Returns the Cantidad of the first matching row. It returns 0 when the range spans more than
    ''' one day or when no row matches.
    ''' </summary>
    Public Function ObtenerCajaInicial() As Double
        Dim cajainicial As Double = 0
        Dim consulta As String = ""
        If FromDate = ToDate Then
            ' The store clause is appended only when tiendaSel is non-empty.
            consulta = My.Resources.Listado_Caja_Inicial.ToString + Format(FromDate, FormatoFecha) + My.Resources.CJcaja.ToString & IIf(tiendaSel.Length > 0, My.Resources.Listado_Caja_Selecciontienda.ToString + tiendaSel + My.Resources.Formatos_media_Sql.ToString, "")
            Dim lector = Connection.ConsultaBD_DataTableReader(consulta)
            If lector.Read = True Then
                cajainicial = lector("Cantidad")
            End If
            lector.Close()
        End If
        Return cajainicial
    End Function

    Public Function ObtenerRetiradas() As Double
        Dim Retirada As Double = 0
        Dim consulta As String = ""
        If FromDate = ToDate Then
            consulta = My.Resources.Listado_Caja_Retiradas.ToString + Format(FromDate, FormatoFecha) + My.Resources.Formatos_comillast_Sql.ToString
            If tiendaSel <> "" Then
                consulta += StringPool.DecodeString(69762) + tiendaSel + My.Resources.Formatos_media_Sql.ToString
            End If
            ' Only the first row is read, and the reader is closed before returning.
            Dim lector = Connection.ConsultaBD_DataTableReader(consulta)
            If lector.Read = True Then
                ' A null importe becomes 0.
                Retirada = IIf(IsDBNull(lector("importe")), 0, lector("importe"))
            End If
            lector.Close()
        End If

        Return Retirada

    End Function

    Public Function ObtenerGastos() As Double
        Dim importegasto As Double = 0
        Dim lector As DataTableReader
        Dim consulta As String = ""
        ' Unlike the two methods above, expenses are queried over the full FromDate..ToDate range,
        ' even when it spans several days.
        consulta = My.Resources.Listado_Caja_Gastos.ToString + Format(FromDate, FormatoFecha) + My.Resources.Listado_Caja_gastos_And.ToString + Format(ToDate, FormatoFecha) + My.Resources.Formatos_comillast_Sql.ToString
        If tiendaSel <> "" Then
            consulta += StringPool.DecodeString(72229) + tiendaSel + My.Resources.Formatos_media_Sql.ToString
        End If
        lector = Connection.ConsultaBD_DataTableReader(consulta)
        If lector.Read = True Then
            importegasto = IIf(IsDBNull(lector("importe")), 0, lector("importe"))
        End If
        lector.Close()
        Return importegasto
    End Function

    ''' <summary>
    ''' Returns the concatenated ticket lines. Each record contributes one line from TextoDetalle,
    ''' plus a negative line when TryGetAmount succeeds. For example, 100 paid with 20 reported
    ''' gives lines +100 and -20 and adds 80 to ExtraIncome, which is not reset here, so repeated
    ''' calls accumulate.
    ''' </summary>
    Public Function ObtenerVentas() As String
        Dim listadoVentas As String = ""
        Dim lector As DataTableReader
        Dim listado As String = ""
        Dim importeapagar As Double
        Dim codformapago As Integer = 1000
        Dim mFormaPago As Integer
        Dim encontrado As Boolean = False
        Dim Pagado As Double = 0

        listadoVentas = My.Resources.Listado_Caja_Ventas_Totales.ToString + Format(FromDate, FormatoFecha) + My.Resources.Listado_Caja_ventas_totales_And.ToString + Format(ToDate, FormatoFecha) + My.Resources.Formatos_comillast_Sql.ToString & IIf(TerminalListado > -1, My.Resources.Listado_Caja_ventas_terminal.ToString + CStr(TerminalListado) + My.Resources.Formatos_media_Sql.ToString, "")
        If CashClosureId > -1 Then
            listadoVentas = listadoVentas + My.Resources.Listado_Caja_ventas_dependienta.ToString + CStr(CashClosureId)
        End If
        If tiendaSel <> "" Then
            listadoVentas = listadoVentas + My.Resources.Listado_Caja_Selecciontienda.ToString + tiendaSel + My.Resources.Listado_Caja_ventas_dependienta_interior.ToString + tiendaSel + My.Resources.Formatos_media_Sql.ToString
        End If
        listadoVentas += My.Resources.Ventas_Listadovalores.ToString
        lector = Connection.ConsultaBD_DataTableReader(listadoVentas)
        While lector.Read
            If impuestoincluido Then
                ' impuestoincluido selects which amount column is shown and added to ExtraIncome.
                ' The format resource depends on FacturasPeruChile or Doblenumeracion.
                listado = listado + TextoDetalle(lector("codmoneda"), IIf(FacturasPeruChile Or Doblenumeracion, My.Resources.Ventas__Agrupar_Facturas__Num_ToString.ToString, My.Resources.Ventas__Agrupar_Facturas__ToString.ToString), lector("importepagado"), numCaracteresImp, False) + My.Resources.Formatos_barra.ToString
                ExtraIncome = ExtraIncome + lector("importepagado")
            Else
                listado = listado + TextoDetalle(lector("codmoneda"), IIf(FacturasPeruChile Or Doblenumeracion, My.Resources.Ventas__Agrupar_Facturas__Num_ToString.ToString, My.Resources.Ventas__Agrupar_Facturas__ToString.ToString), lector("SUMA IMPORTE"), numCaracteresImp, False) + My.Resources.Formatos_barra.ToString
                ExtraIncome = ExtraIncome + lector("SUMA IMPORTE")
            End If
            Dim DevTarjetario As Double = 0
            If (DbQueries.TryGetAmount(Connection, CLng(lector(StringPool.DecodeString(7899))), DevTarjetario, False)) Then
                listado = listado + TextoDetalle(lector("codmoneda"), My.Resources.Ventas__Devuelto_Listado.ToString, -DevTarjetario, numCaracteresImp, False) + My.Resources.Formatos_barra.ToString
                ExtraIncome = ExtraIncome - DevTarjetario
            End If

            codformapago = lector("codformapago")
            ' Code 3 payments are totalled per codigoCliente in PaymentTotals from a follow-up
            ' query, adding onto a key that already exists.
            If lector("codformapago") = 3 Then '"3" VALE
                Dim lectorvale = Connection.ConsultaBD_DataTableReader(My.Resources.Ventas_Listadovale1.ToString & lector("codmoneda"))
                While (lectorvale.Read)
                    If Not PaymentTotals.Keys.Contains(CStr(lectorvale("codigoCliente"))) Then
                        PaymentTotals.Add(lectorvale("codigoCliente"), lectorvale("Cantidad"))
                    Else
                        PaymentTotals(lectorvale("codigoCliente")) += lectorvale("Cantidad")
                    End If
                End While
            ElseIf lector(StringPool.DecodeString(66959)) > 0 Then
                ' Both branches read the same column, so impuestoincluido does not change this
                ' amount.
                Dim importefecha As Double
                If impuestoincluido Then
                    importefecha = lector("SUMA IMPORTE")

                Else
                    importefecha = lector("SUMA IMPORTE")
                End If
                Dim etiquetaformapago As String

                ' Positive cmartivadevolver and importeentregado values are subtracted. Any
                ' exception is swallowed and leaves the amount partly reduced.
                Try
                    If Not IsDBNull(lector("cmartivadevolver")) AndAlso lector("cmartivadevolver") > 0 Then importefecha = importefecha - lector("cmartivadevolver")
                    Dim importevueltas As Double = 0
                    If Not IsDBNull(lector("importeentregado")) Then
                        importevueltas = lector("importeentregado")
                    End If

                    If importevueltas > 0 Then importefecha = importefecha - importevueltas

                Catch es As System.Exception
                End Try

                etiquetaformapago = DbQueries.GetStringValueOrEmpty(Connection, CLng(lector("codformapago")))

                ' The extra date-range query runs only the first time a label is seen, and its
                ' summed column is added once. For example, a first row of 50 plus 30 from the
                ' query stores 80, and a later row of 20 raises it to 100.
                If Not PaymentTotals.Keys.Contains(etiquetaformapago) Then
                    Dim consultaFormaPago As String = StringPool.DecodeString(73449) + CStr(-2) + StringPool.DecodeString(74297) & lector("codformapago") & StringPool.DecodeString(74370) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(74445) & Format(ToDate, FormatoFecha) & My.Resources.Formatos_comillast_Sql.ToString
                    Dim lectorFormaPago = Connection.ConsultaBD_DataTableReader(consultaFormaPago)
                    importeapagar = 0
                    While lectorFormaPago.Read
                        importeapagar = lectorFormaPago(StringPool.DecodeString(74460)) + importeapagar
                    End While
                    importefecha += importeapagar
                    PaymentTotals.Add(etiquetaformapago, importefecha)
                Else
                    PaymentTotals(etiquetaformapago) = PaymentTotals(etiquetaformapago) + importefecha
                End If

            End If

        End While
        lector.Close()
        Return listado
    End Function

End Class
