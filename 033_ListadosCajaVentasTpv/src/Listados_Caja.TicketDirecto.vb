' Builds the daily cash report as plain ticket text and stores it in ReportOutput. It runs a fixed
' series of queries that share the date range and the TerminalListado, CashClosureId and tiendaSel
' filters. Each row of the first three queries prints a detail line through TextoDetalle and moves
' sumaContado. Meanwhile listaEfectivo gathers amounts per payment key, taken either from a
' follow-up query or from the row itself. Later single-row queries add to sumaContado or fill
' sumaCancelados, sumaPagare and sumaDevuelto, which become fixed entries. The ticket ends with
' the sumaContado total, the per-key lines, a grand total and a wrapped list built from the last
' query's rows.
Imports Resources

Partial Public Class Listados_Caja


    Public Sub CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto()
        Dim cadena As String = ""
        ' Maps a payment key to its accumulated amount. Each key is added on first sight and
        ' summed into afterwards, and the map is printed one line per entry after the separator.
        Dim listaEfectivo As New Dictionary(Of String, Double)
        Dim totalEfectivo As Double = 0


        ' Every header line is closed with the same pooled string, and that string is appended
        ' again after each detail line below.
        cadena = Emp_Nombre & StringPool.DecodeString(73421) & espacio & StringPool.DecodeString(73421) & StringPool.DecodeString(73421)
        cadena = cadena & TextoCentro(StringPool.DecodeString(71818), numCaracteresImp) & StringPool.DecodeString(73421)
        cadena = cadena & TextoCentro(StringPool.DecodeString(78466) & FromDate.ToShortDateString & StringPool.DecodeString(78479) & ToDate.ToShortDateString, numCaracteresImp) & StringPool.DecodeString(73421)
        cadena = cadena & StringPool.DecodeString(73421)

        Dim cabecera As String = StringPool.DecodeString(78957)
        ' Pads the column header with the pooled filler until room is left for the closing piece,
        ' so the header ends at the ticket width. With a one-character filler, a 10-character
        ' start and a 7-character ending at width 40, padding stops at 33 and the line is 40 long.
        ' If the start is already long enough, no padding is added.
        While cabecera.Length < numCaracteresImp - StringPool.DecodeString(79000).Length
            cabecera = cabecera & StringPool.DecodeString(4295)
        End While
        cabecera = cabecera & StringPool.DecodeString(79000)
        cadena = cadena & cabecera & StringPool.DecodeString(73421)

        '---- Variables para los distintos sumadores dependiendo del modelo de pago ----
        Dim sumaContado As Double = 0
        Dim sumaTarjeta As Double = 0
        Dim sumaPayPal As Double = 0
        Dim sumaBizum As Double = 0
        Dim sumaCheques As Double = 0
        Dim sumaTransferencia As Double = 0
        Dim sumaPagare As Double = 0
        Dim sumaDevuelto As Double = 0
        Dim sumaCancelados As Double = 0
        Dim strSQL As String = ""

        'Recuperamos los Cobros de las Facturas Emitidas (Todo lo que entro en Caja mediante el proceso de pago de una FACTURA)
        strSQL = StringPool.DecodeString(79021) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & TerminalListado & StringPool.DecodeString(1098), "")
        If CashClosureId > -1 Then
            ' A specific closure adds a condition that uses both CashClosureId and
            ' TerminalListado.
            strSQL = strSQL & StringPool.DecodeString(65885) & CashClosureId & StringPool.DecodeString(65954) & TerminalListado & StringPool.DecodeString(1098)
        End If
        If tiendaSel <> "" Then
            ' The shop filter is applied only for a non-empty tiendaSel, and the value is placed
            ' in the query twice.
            strSQL = strSQL & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(66023) & tiendaSel & StringPool.DecodeString(1098)
        End If
        strSQL = strSQL & StringPool.DecodeString(66096)

        ' Rows are read forward one at a time. Each row adds a detail line with its ticket column
        ' and amount, and adds that amount to sumaContado.
        Dim dt As DataTableReader = Connection.ConsultaBD_DataTableReader(strSQL)

        While dt.Read
            cadena = cadena & TextoDetalle(dt(StringPool.DecodeString(8320)), StringPool.DecodeString(66438), dt(StringPool.DecodeString(37752)), numCaracteresImp, False) & StringPool.DecodeString(73421)

            sumaContado += dt(StringPool.DecodeString(37752))

            '  ------- Dependiendo del modelo de pago ------- Para todas las facturas empezamos sumando el total de las facturas y luego vamos restando los gastos 
            Dim cantidadOperacion As Double = 0
            ' When TryGetAmount returns True, the value left in cantidadOperacion is printed as a
            ' negative line and taken off sumaContado. On False, nothing changes for this row.
            If DbQueries.TryGetAmount(Connection, dt(StringPool.DecodeString(7899)), cantidadOperacion, False) = True Then
                cadena = cadena & TextoDetalle(dt(StringPool.DecodeString(8320)), StringPool.DecodeString(66468), -cantidadOperacion, numCaracteresImp, False) & StringPool.DecodeString(73421)
                sumaContado -= cantidadOperacion
            End If


            ' CONTADO SE TIENE QUE REALIZAR UNA QUERY PARA BUSCAR LOS PAGOS EN FACTURAS
            If dt(StringPool.DecodeString(8083)) = 3 Then
                ' For rows whose payment column equals 3, a follow-up query keyed by the row's
                ' ticket column is run. Each of its rows is summed into listaEfectivo under the
                ' key it returns.
                Dim dtFacturas As DataTableReader = Connection.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & dt(StringPool.DecodeString(8320)))
                While dtFacturas.Read
                    If Not listaEfectivo.Keys.Contains(dtFacturas(StringPool.DecodeString(66934))) Then
                        listaEfectivo.Add(dtFacturas(StringPool.DecodeString(66934)), dtFacturas(StringPool.DecodeString(5958)))
                    Else
                        listaEfectivo(dtFacturas(StringPool.DecodeString(66934))) += dtFacturas(StringPool.DecodeString(5958))
                    End If
                End While
            ElseIf dt(StringPool.DecodeString(66959)) > 0 Then
                ' Other rows with a positive value in that column add their invoice total to
                ' listaEfectivo, after the deductions below.
                Dim totalFactura As Double = dt(StringPool.DecodeString(79759))
                ' The two deductions apply only to positive values. If reading either column
                ' throws, the rest is skipped and totalFactura keeps the value reached so far.
                Try
                    '-- Si la factura tiene alguna nota de crédito se descuenta el importe de la nota de crédito
                    If dt(StringPool.DecodeString(66968)) > 0 Then
                        totalFactura = totalFactura - dt(StringPool.DecodeString(66968))
                    End If
                    Dim importeEntrega As Double = 0
                    If Not IsDBNull(dt(StringPool.DecodeString(21614))) Then
                        importeEntrega = dt(StringPool.DecodeString(21614))
                    End If
                    If importeEntrega > 0 Then
                        totalFactura -= importeEntrega
                    End If
                Catch ex As Exception
                End Try

                ' The key is the text that GetStringValueOrEmpty returns for the row's payment
                ' column. Rows that resolve to the same text share one entry.
                Dim formaPago As String = DbQueries.GetStringValueOrEmpty(Connection, dt(StringPool.DecodeString(8083)))
                If Not listaEfectivo.Keys.Contains(formaPago) Then
                    listaEfectivo.Add(formaPago, totalFactura)
                Else
                    listaEfectivo(formaPago) += totalFactura
                End If
            End If
        End While


        ' Uses the same filter pattern as the first query.
        strSQL = StringPool.DecodeString(79786) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(67535) & IIf(TerminalListado > -1, StringPool.DecodeString(18193) & TerminalListado & StringPool.DecodeString(1098), "")
        If CashClosureId > -1 Then
            strSQL = strSQL & StringPool.DecodeString(67602) & CashClosureId & StringPool.DecodeString(67667) & TerminalListado & StringPool.DecodeString(1098)
        End If
        If tiendaSel <> "" Then
            strSQL = strSQL & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(67801) & tiendaSel & StringPool.DecodeString(1098)
        End If
        strSQL = strSQL & StringPool.DecodeString(67870)

        dt = Connection.ConsultaBD_DataTableReader(strSQL)
        While dt.Read
            ' Rows of this query are printed negated and subtracted from sumaContado. A row with
            ' 12.5 prints -12.5 and lowers sumaContado by 12.5.
            cadena = cadena & TextoDetalle(dt(StringPool.DecodeString(8320)), StringPool.DecodeString(68062), -dt(StringPool.DecodeString(37752)), numCaracteresImp, False) & StringPool.DecodeString(73421)
            sumaContado -= dt(StringPool.DecodeString(37752))
            ' Only rows with a positive value in this column touch listaEfectivo, and only when
            ' their key is not there yet.
            If dt(StringPool.DecodeString(66959)) > 0 Then
                Dim formaPago As String = DbQueries.GetStringValueOrEmpty(Connection, dt(StringPool.DecodeString(8083)))

                If Not listaEfectivo.Keys.Contains(formaPago) Then
                    If impuestoincluido Then
                        listaEfectivo.Add(formaPago, dt(StringPool.DecodeString(37752)))
                    Else
                        listaEfectivo.Add(formaPago, dt(StringPool.DecodeString(37752)) + dt(StringPool.DecodeString(66449)))
                    End If

                    If impuestoincluido Then
                        listaEfectivo(formaPago) -= dt(StringPool.DecodeString(37752))
                    Else
                        listaEfectivo(formaPago) = listaEfectivo(formaPago) - dt(StringPool.DecodeString(37752)) + dt(StringPool.DecodeString(66449))
                    End If
                End If
            End If
        End While

        ' Uses the same filter pattern again. Its rows add to sumaContado and to listaEfectivo
        ' like the first query, but without the TryGetAmount deduction.
        strSQL = StringPool.DecodeString(68090) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(16798) & TerminalListado & StringPool.DecodeString(1098), "")
        If CashClosureId > -1 Then
            strSQL = strSQL & StringPool.DecodeString(68564) & CashClosureId & StringPool.DecodeString(68625) & TerminalListado & StringPool.DecodeString(1098)
        End If
        If tiendaSel <> "" Then
            strSQL = strSQL & StringPool.DecodeString(68686) & tiendaSel & StringPool.DecodeString(68753) & tiendaSel & StringPool.DecodeString(1098)
        End If
        strSQL = strSQL & StringPool.DecodeString(68820)

        dt = Connection.ConsultaBD_DataTableReader(strSQL)
        While dt.Read
            cadena = cadena & TextoDetalle(dt(StringPool.DecodeString(8320)), StringPool.DecodeString(68899), dt(StringPool.DecodeString(37752)), numCaracteresImp, False) & StringPool.DecodeString(73421)
            sumaContado += dt(StringPool.DecodeString(37752))

            ' Uses the same split as the first loop: payment column 3 goes through the follow-up
            ' query, and other positive rows add their own amount.
            If dt(StringPool.DecodeString(8083)) = 3 Then
                ' CONTADO SE TIENE QUE REALIZAR UNA QUERY PARA BUSCAR LOS PAGOS EN FACTURAS
                Dim dtFacturas As DataTableReader = Connection.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & dt(StringPool.DecodeString(8320)))
                While dtFacturas.Read
                    Dim formaPago As String = dtFacturas(StringPool.DecodeString(66934))
                    If Not listaEfectivo.Keys.Contains(formaPago) Then
                        listaEfectivo.Add(formaPago, dtFacturas(StringPool.DecodeString(5958)))
                    Else
                        listaEfectivo(formaPago) += dtFacturas(StringPool.DecodeString(5958))
                    End If
                End While
            ElseIf dt(StringPool.DecodeString(66959)) > 0 Then
                Dim formaPago As String = DbQueries.GetStringValueOrEmpty(Connection, dt(StringPool.DecodeString(8083)))

                If Not listaEfectivo.Keys.Contains(formaPago) Then
                    listaEfectivo.Add(formaPago, dt(StringPool.DecodeString(37752)))
                Else
                    listaEfectivo(formaPago) += dt(StringPool.DecodeString(37752))
                End If
            End If
        End While

        ' Keeps a copy of the line from the next query so it can be printed a second time after
        ' the separator.
        Dim textospace As String = ""

        strSQL = StringPool.DecodeString(68922) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & TerminalListado & StringPool.DecodeString(1098), "")
        If tiendaSel <> "" Then
            strSQL = strSQL & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40483)
        End If
        dt = Connection.ConsultaBD_DataTableReader(strSQL)
        ' Only the first row is read. A null amount prints nothing and leaves sumaContado
        ' unchanged.
        If dt.Read Then
            If Not IsDBNull(dt(StringPool.DecodeString(37752))) Then
                cadena = cadena & TextoDetalle(0, StringPool.DecodeString(80344), IIf(IsDBNull(dt(StringPool.DecodeString(37752))), 0, dt(StringPool.DecodeString(37752))), numCaracteresImp, False) & StringPool.DecodeString(73421)
                textospace = TextoDetalle(0, StringPool.DecodeString(80344), IIf(IsDBNull(dt(StringPool.DecodeString(37752))), 0, dt(StringPool.DecodeString(37752))), numCaracteresImp, False) & StringPool.DecodeString(73421)
                sumaContado += IIf(IsDBNull(dt(StringPool.DecodeString(37752))), 0, dt(StringPool.DecodeString(37752)))
            End If
        End If

        strSQL = StringPool.DecodeString(69205) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & TerminalListado & StringPool.DecodeString(1098), "")
        If tiendaSel <> "" Then
            strSQL = strSQL & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40483)
        End If
        ' Only the first row is read, and a null amount is skipped. This line goes into
        ' sumaContado but is not copied after the separator.
        dt = Connection.ConsultaBD_DataTableReader(strSQL)
        If dt.Read Then
            If Not IsDBNull(dt(StringPool.DecodeString(37752))) Then
                cadena = cadena & TextoDetalle(0, StringPool.DecodeString(78717), IIf(IsDBNull(dt(StringPool.DecodeString(37752))), 0, dt(StringPool.DecodeString(37752))), numCaracteresImp, False) & StringPool.DecodeString(73421)
                sumaContado += IIf(IsDBNull(dt(StringPool.DecodeString(37752))), 0, dt(StringPool.DecodeString(37752)))
            End If
        End If

        ' This runs only for a one-day range. Otherwise sumaCancelados stays 0.
        If FromDate = ToDate Then
            'tiene que ser el mismo dia las fechas tanto de inicio como de fin
            strSQL = StringPool.DecodeString(5224) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)
            dt = Connection.ConsultaBD_DataTableReader(strSQL)
            If dt.Read Then
                sumaCancelados = dt(StringPool.DecodeString(5958))
            End If
        End If
        '============================================================================================================================================
        If FromDate = ToDate Then
            'tiene que ser el mismo dia las fechas tanto de inicio como de fin
            strSQL = StringPool.DecodeString(71985) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                strSQL = strSQL & StringPool.DecodeString(69762) & tiendaSel & StringPool.DecodeString(1098)
            End If
            dt = Connection.ConsultaBD_DataTableReader(strSQL)
            If dt.Read Then
                sumaPagare = IIf(IsDBNull(dt(StringPool.DecodeString(62499))), 0, dt(StringPool.DecodeString(62499)))
            End If
        End If
        '=============================================================================================================================================

        strSQL = StringPool.DecodeString(72104) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            strSQL = strSQL & StringPool.DecodeString(72229) & tiendaSel & StringPool.DecodeString(1098)
        End If
        dt = Connection.ConsultaBD_DataTableReader(strSQL)
        If dt.Read Then
            sumaDevuelto = IIf(IsDBNull(dt(StringPool.DecodeString(62499))), 0, dt(StringPool.DecodeString(62499)))
        End If

        ' Each row appends two columns joined by a pooled separator and ends with vbCr only.
        Dim auxClientes As String = StringPool.DecodeString(78415)
        strSQL = StringPool.DecodeString(70165) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(70268) & TerminalListado & StringPool.DecodeString(1098), "")
        If tiendaSel <> "" Then
            strSQL = strSQL & StringPool.DecodeString(22991) & tiendaSel & StringPool.DecodeString(40483)
        End If
        dt = Connection.ConsultaBD_DataTableReader(strSQL)

        While dt.Read
            auxClientes = auxClientes & dt(StringPool.DecodeString(31867)) & StringPool.DecodeString(70331) & dt(StringPool.DecodeString(70338)) & vbCr
        End While

        ' These three fixed entries are added after all payment keys. Add requires that no payment
        ' key already has one of these names, or it throws. The last two are stored negated,
        ' matching their signs in the total.
        listaEfectivo.Add(StringPool.DecodeString(80438), sumaCancelados)
        listaEfectivo.Add(StringPool.DecodeString(71723), -sumaPagare)
        listaEfectivo.Add(StringPool.DecodeString(71710), -sumaDevuelto)


        Dim nombreFormaPago As String
        If CashClosureId > -1 Then
            strSQL = StringPool.DecodeString(70887) & CashClosureId
            dt = Connection.ConsultaBD_DataTableReader(strSQL)
            If dt.Read Then
                nombreFormaPago = dt(StringPool.DecodeString(1899))
                Dim cantidad As Double = IIf(IsDBNull(dt(StringPool.DecodeString(71363))), 0, dt(StringPool.DecodeString(71363)))
                Dim moneda As String = IIf(IsDBNull(dt(StringPool.DecodeString(23030))), "", dt(StringPool.DecodeString(23030)))
            End If
        End If

        'TOTAL A PAGAR
        Dim total As Double
        If Language <> StringPool.DecodeString(31787) Then
        End If

        ' Prints sumaContado alone, before the per-key breakdown.
        cadena = cadena & textoDerecha(StringPool.DecodeString(80459), numCaracteresImp) & StringPool.DecodeString(73421)
        cadena = cadena & TextoDetalle(0, StringPool.DecodeString(80480), sumaContado, numCaracteresImp, False) & StringPool.DecodeString(73421)

        Dim separador As String = ""
        ' The bound is inclusive, so the separator has numCaracteresImp + 1 pieces.
        For i As Integer = 0 To numCaracteresImp
            separador = separador & StringPool.DecodeString(80499)
        Next

        cadena = cadena & separador & StringPool.DecodeString(73421)
        ' Repeats the line saved in textospace, which is empty when that query found no amount.
        cadena = cadena & textospace
        ' Entries print in the dictionary's enumeration order, and the three fixed entries were
        ' added last.
        For Each entrada As KeyValuePair(Of String, Double) In listaEfectivo
            cadena = cadena & TextoDetalle(0, entrada.Key, entrada.Value, numCaracteresImp, False) & StringPool.DecodeString(73421)
        Next
        'TOTAL A PAGAR
        total = sumaContado + sumaCancelados - sumaPagare - sumaDevuelto
        ' The grand total is sumaContado + sumaCancelados - sumaPagare - sumaDevuelto. For
        ' example, 100 + 5 - 10 - 20 = 75. On a multi-day range, the middle two terms are 0.
        cadena = cadena & textoDerecha(StringPool.DecodeString(80459), numCaracteresImp) & StringPool.DecodeString(73421)
        cadena = cadena & TextoDetalle(0, StringPool.DecodeString(32499), total, numCaracteresImp, False) & StringPool.DecodeString(73421)



        cadena = cadena & StringPool.DecodeString(73421)
        ' Because the rows end in vbCr without LF, CortarTextoLargo takes its no-CRLF path unless
        ' the text already holds a CRLF. The whole list is then wrapped by width as one piece and
        ' followed by an extra blank line.
        cadena = cadena & CortarTextoLargo(numCaracteresImp, auxClientes) & StringPool.DecodeString(73421)

        ' The Sub returns nothing, so callers read the finished ticket from ReportOutput.
        ReportOutput = cadena

    End Sub

End Class
