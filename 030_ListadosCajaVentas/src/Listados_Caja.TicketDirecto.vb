' Builds a plain-text cash summary for a ticket printer and stores it in ListadoTextoPlano, with
' lines laid out to a width of numCaracteresImp. The one method runs a fixed sequence of queries
' over the Desde–Hasta range: sales, returns, account payments, minimum account payments, refund
' vouchers, then preloaded sales, expenses and payments. TerminalListado, numCierre and tiendaSel
' narrow most of these queries, so they must be set before the call. Each row appends a detail
' line and updates the running total_ventas. Meanwhile coleccionConceptos collects amounts per
' payment method, and these are printed after the totals.
Partial Public Class Listados_Caja

    Private Sub CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto()
        Dim texto_listado As String = ""
        ' Maps a payment-method key to its accumulated amount. Keys come from two sources: names
        ' returned by obtenerNomFormaPagoXCodigo, and formapago values read straight from
        ' Ventas_Pagos.
        Dim coleccionConceptos As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim total_ventas As Double = 0

        'Titulo y cabecera
        texto_listado = Emp_Nombre & New String(enter, 1)
        texto_listado = texto_listado & espacio & New String(enter, 1)
        texto_listado = texto_listado & New String(enter, 1)

        texto_listado = texto_listado & TextoCentro("Resumen Caja Diaria", numCaracteresImp) & New String(enter, 1)

        texto_listado = texto_listado & TextoCentro("Fecha: " & Desde.ToShortDateString & " - " & Hasta.ToShortDateString, numCaracteresImp) & New String(enter, 1)
        texto_listado = texto_listado & New String(enter, 1)

        Dim raya As String = "-----------------"
        ' Pads the dashes so that dashes plus the column header fill the printer width, with 17
        ' dashes as the minimum. With a header of length L and a width of 60, the loop stops at 60
        ' - L dashes. When the width is narrower than 17 + L, the line is longer than the width.
        While raya.Length < numCaracteresImp - "Concepto                     Importe".Length
            raya = raya & "-"
        End While
        raya = raya & "Concepto                     Importe"
        texto_listado = texto_listado & raya & New String(enter, 1)

        Dim total As Double = 0
        Dim caja_cobros As Double = 0
        Dim caja_pago As Double = 0
        Dim ventas_contado As Double = 0
        Dim ventas_tarjeta As Double = 0
        Dim cobros_minimo As Double = 0
        Dim ventas_minimo As Double = 0
        Dim sumaTotal As Double = 0
        Dim totalVentas As Double = 0

        Dim strSQL As String = ""

        'Ventas
        strSQL = "SELECT login,numventa,sum(totalimporte) as total,ventas.formapago AS forma_pago,ventas.cambio,ventas.total_pagado,ventas.suplido FROM ventas AS ventas LEFT  JOIN formaspago AS formaspago ON " &
            "ventas.formapago=formaspago.codigo LEFT JOIN clientes AS clientes ON ventas.codigocliente=clientes.codigo " &
            "where ventas.fecha BETWEEN '" & Format(Desde, formatoFecha) & "' AND '" & Format(Hasta, formatoFecha) & "'" & IIf(TerminalListado > -1, " AND ventas.terminal=" & CStr(TerminalListado) & "", "")
        ' When a closing number is given, only sales from that closing and from the terminal in
        ' TerminalListado are kept. Here TerminalListado is used even if it is -1.
        If numCierre > -1 Then
            strSQL = strSQL & " and ventas.cajaejercicio=" & CStr(numCierre) & " and ventas.cajatpv=" & CStr(TerminalListado) & ""
        End If
        ' tiendaSel is pasted into the SQL without quotes, so it has to be a numeric literal in
        ' text form.
        If tiendaSel <> "" Then
            strSQL = strSQL & " AND ventas.tienda=" & tiendaSel & " AND ventas.tienda=" & tiendaSel & ""
        End If
        ' Grouping by login and numventa gives one printed line per sale and user; the sale's
        ' payment method, change, amount paid and suplido are grouped with it to be read below.
        strSQL = strSQL & " GROUP BY login,numventa,ventas.formapago,ventas.cambio,ventas.total_pagado,ventas.suplido order by numventa"

        Dim dT1 As dataTableReader = bd.ConsultaBD_DataTableReader(strSQL)
        ' Each sale adds its grouped total to total_ventas. A sale with a debt also gets a
        ' negative Deuda line, and the debt is taken off the running total.
        While dT1.read
            'Añadir a la cadena la línea con el concepto y el total
            texto_listado = texto_listado & TextoDetalle(dT1("numventa"), " ", dT1("total"), numCaracteresImp, False, False) & New String(enter, 1)
            total_ventas = total_ventas + dT1("total")

            'Deuda
            Dim deuda_venta As Double = 0
            ' deuda_venta is read after this call, so the call is relied on to fill it in when it
            ' returns True.
            If tiene_deuda(bd, CLng(dT1("numventa")), deuda_venta, False) = True Then
                texto_listado = texto_listado & TextoDetalle(dT1("numventa"), " Deuda ", -deuda_venta, numCaracteresImp, False, False) & New String(enter, 1)
                total_ventas = total_ventas - deuda_venta
            End If

            ' Payment method 3 is split across several methods. Its parts are read from
            ' Ventas_Pagos and added under the CStr of each part's formapago code, not under a
            ' looked-up name.
            If dT1("forma_pago") = 3 Then
                Dim dt2 As DataTableReader = bd.ConsultaBD_DataTableReader("select * FROM Ventas_Pagos Where Numventa=" & dT1("numventa"))
                While dt2.Read
                    If Not coleccionConceptos.Keys.Contains(CStr(dt2("formapago"))) Then
                        coleccionConceptos.Add(CStr(dt2("formapago")), dt2("cant_pagada"))
                    Else
                        coleccionConceptos(CStr(dt2("formapago"))) = coleccionConceptos(CStr(dt2("formapago"))) + dt2("cant_pagada")
                    End If
                End While
            Else
                ' Sales not paid with method 3 reach the breakdown only when change was given.
                ' Sales with cambio of zero or less add to total_ventas but not to
                ' coleccionConceptos.
                If dT1("cambio") > 0 Then
                    ' The cash actually kept is the amount paid minus change minus suplido. For
                    ' example, paying 50 with change 12.5 and suplido 2 gives 35.5.
                    Dim ingresoTickets As Double = dT1("total_pagado")
                    ' Any conversion error in this block is caught and ignored, and ingresoTickets
                    ' keeps whatever value it had reached.
                    Try
                        If dT1("cambio") > 0 Then
                            ingresoTickets = ingresoTickets - dT1("cambio")
                        End If
                        Dim suplido As Double = 0
                        If Not IsDBNull(dT1("suplido")) Then
                            suplido = dT1("suplido")
                        End If

                        If suplido > 0 Then
                            ingresoTickets = ingresoTickets - suplido
                        End If
                    Catch ex As Exception
                    End Try

                    'Buscar la forma de pago
                    Dim nomFormaPago As String
                    nomFormaPago = obtenerNomFormaPagoXCodigo(bd, CLng(dT1("forma_pago")))
                    ' Amounts for the same payment-method name add up. The first sale with that
                    ' name creates the entry.
                    If Not coleccionConceptos.Keys.Contains(nomFormaPago) Then
                        coleccionConceptos.Add(nomFormaPago, ingresoTickets)
                    Else
                        coleccionConceptos.Item(nomFormaPago) = coleccionConceptos.Item(nomFormaPago) + ingresoTickets
                    End If
                End If
            End If

        End While

        'Devoluciones
        strSQL = "SELECT login,numdevolucion,sum(cantidad*pvp*(100-descuento)/100) AS total,devventas.formapago AS forma_pago,devventas.cambio,devventas.totimpuestos FROM devventas AS devventas LEFT JOIN formaspago AS formaspago ON " &
            "devventas.formapago=formaspago.codigo LEFT JOIN clientes AS clientes ON devventas.codigoCliente=clientes.codigo " &
            "WHERE  devventas.fecha BETWEEN '" & Format(Desde, formatoFecha) & "' AND '" & Format(Hasta, formatoFecha) & "'" & IIf(TerminalListado > -1, " AND devventas.terminal=" & CStr(TerminalListado) & "", "")
        If numCierre > -1 Then
            strSQL = strSQL & " and devventas.ejerciciocaja=" & CStr(numCierre) & " and devventas.cajaTpv=" & CStr(TerminalListado) & ""
        End If
        If tiendaSel <> "" Then
            strSQL = strSQL & " AND devventas.tienda=" & tiendaSel & " AND devventas.tienda=" & tiendaSel & ""
        End If
        strSQL = strSQL & " GROUP BY devventas.login,numdevolucion,devventas.formapago,devventas.cambio,devventas.totimpuestos ORDER BY numdevolucion"

        ' The same reader variable is reused for every query after the sales query.
        dT1 = bd.ConsultaBD_DataTableReader(strSQL)
        While dT1.Read
            'Añadir a la cadena la línea con el concepto y el total
            texto_listado = texto_listado & TextoDetalle(dT1("numdevolucion"), " Dev.", -dT1("total"), numCaracteresImp, False, False) & New String(enter, 1)
            ' Returns are printed as negative lines and always taken off total_ventas. They reach
            ' the payment-method breakdown only when cambio > 0.
            total_ventas = total_ventas - dT1("total")
            If dT1("cambio") > 0 Then
                'Buscar la forma de pago
                Dim nomFormaPago As String
                nomFormaPago = obtenerNomFormaPagoXCodigo(bd, CLng(dT1("forma_pago")))
                If Not coleccionConceptos.Keys.Contains(nomFormaPago) Then
                    ' When prices include tax, the summed line total is subtracted as it is.
                    ' Otherwise the return's totimpuestos is added on top before subtracting, so
                    ' 17 with 3.57 of tax takes 20.57 off that method.
                    If impuestoincluido Then
                        coleccionConceptos.Add(nomFormaPago, -dT1("total"))
                    Else
                        coleccionConceptos.Add(nomFormaPago, -(dT1("total") + dT1("totimpuestos")))
                    End If
                Else
                    If impuestoincluido Then
                        coleccionConceptos.Item(nomFormaPago) = coleccionConceptos.Item(nomFormaPago) - dT1("total")
                    Else
                        coleccionConceptos.Item(nomFormaPago) = coleccionConceptos.Item(nomFormaPago) - (dT1("total") + dT1("totimpuestos"))
                    End If
                End If

            End If
        End While

        'Ventas Cobros
        strSQL = "SELECT anotacion,login,numventa,sum(totalimporte) as total,ventascobros.formapago AS forma_pago,ventascobros.cambio FROM ventascobros INNER JOIN formaspago AS formaspago ON " &
            "ventascobros.formapago=formaspago.codigo LEFT JOIN clientes AS clientes ON ventascobros.codigocliente=clientes.codigo " &
            "WHERE ventascobros.fecha BETWEEN '" & Format(Desde, formatoFecha) & "' AND '" & Format(Hasta, formatoFecha) & "'" & IIf(TerminalListado > -1, " AND ventascobros.terminal=" & CStr(TerminalListado) & "", "")
        If numCierre > -1 Then
            strSQL = strSQL & " and ventascobros.cajaejercicio=" & CStr(numCierre) & " and ventascobros.cajatpv=" & CStr(TerminalListado) & ""
        End If
        If tiendaSel <> "" Then
            strSQL = strSQL & " AND ventascobros.tienda=" & tiendaSel & " AND ventascobros.tienda=" & tiendaSel & ""
        End If
        strSQL = strSQL & " GROUP BY anotacion,login,numventa,ventascobros.formapago,ventascobros.cambio ORDER BY numventa"

        dT1 = bd.ConsultaBD_DataTableReader(strSQL)
        ' Each account payment adds an "A cta." line and its amount to total_ventas.
        While dT1.Read
            'Añadir a la cadena la línea con el concepto y el total
            texto_listado = texto_listado & TextoDetalle(dT1("numventa"), " A cta.", dT1("total"), numCaracteresImp, False, False) & New String(enter, 1)
            total_ventas = total_ventas + dT1("total")

            If dT1("forma_pago") = 3 Then
                Dim dt2 As DataTableReader = bd.ConsultaBD_DataTableReader("select * FROM Ventas_Pagos Where Numventa=" & dT1("numventa"))
                While dt2.Read
                    ' Split payments here are keyed by the formapago value from Ventas_Pagos
                    ' turned into a string. This is the same key style as split sales, so the two
                    ' add together.
                    Dim nomFormaPago As String = dt2("formapago")
                    If Not coleccionConceptos.Keys.Contains(nomFormaPago) Then
                        coleccionConceptos.Add(nomFormaPago, dt2("cant_pagada"))
                    Else
                        coleccionConceptos(nomFormaPago) = coleccionConceptos(nomFormaPago) + dt2("cant_pagada")
                    End If
                End While
            Else
                ' As with sales, single-method account payments enter the breakdown only when
                ' change was given, and the full total is used with no change deducted.
                If dT1("cambio") > 0 Then
                    'Buscar la forma de pago
                    Dim nomFormaPago As String
                    nomFormaPago = obtenerNomFormaPagoXCodigo(bd, CLng(dT1("forma_pago")))
                    If Not coleccionConceptos.Keys.Contains(nomFormaPago) Then
                        coleccionConceptos.Add(nomFormaPago, dT1("total"))

                    Else
                        coleccionConceptos(nomFormaPago) = coleccionConceptos(nomFormaPago) + dT1("total")

                    End If
                End If
            End If


        End While

        'Ventas Cobros Minimo
        Dim totalCobMinimo = ""
        ' Minimum account payments are summed into one figure. This query does not filter on
        ' numCierre.
        strSQL = "SELECT SUM(totalimporte) AS total FROM ventascobrosminimo INNER JOIN formaspago AS formaspago ON " &
            "ventascobrosminimo.formapago=formaspago.codigo LEFT JOIN clientes AS clientes ON ventascobrosminimo.codigocliente=clientes.codigo " &
            "where ventascobrosminimo.fecha BETWEEN '" & Format(Desde, formatoFecha) & "' AND '" & Format(Hasta, formatoFecha) & "'" & IIf(TerminalListado > -1, " AND ventascobrosminimo.terminal=" & CStr(TerminalListado) & "", "")
        If tiendaSel <> "" Then
            strSQL = strSQL & " AND ventascobrosminimo.tienda=" & tiendaSel & ""
        End If
        dT1 = bd.ConsultaBD_DataTableReader(strSQL)
        If dT1.Read Then
            ' SUM returns NULL when no rows match, and in that case no line is printed. The
            ' formatted line is also kept in totalCobMinimo so that it can be repeated below the
            ' separator.
            If Not IsDBNull(dT1("total")) Then
                texto_listado = texto_listado & TextoDetalle(0, " A cta.mínimo", IIf(IsDBNull(dT1("total")), 0, dT1("total")), numCaracteresImp, False, False) & New String(enter, 1)
                totalCobMinimo = TextoDetalle(0, " A cta.mínimo", IIf(IsDBNull(dT1("total")), 0, dT1("total")), numCaracteresImp, False, False) & New String(enter, 1)
                total_ventas = total_ventas + IIf(IsDBNull(dT1("total")), 0, dT1("total"))
            End If
        End If

        'Reembolsos
        strSQL = "SELECT SUM(total) AS total FROM vales WHERE Tipo=3 and fecha BETWEEN '" & Format(Desde, formatoFecha) & "' AND '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " AND terminal=" & CStr(TerminalListado) & "", "")
        If tiendaSel <> "" Then
            strSQL = strSQL & " AND vales.tienda=" & tiendaSel & ""
        End If
        dT1 = bd.ConsultaBD_DataTableReader(strSQL)
        ' The summed refund voucher total is read, and only used when it is not NULL.
        If dT1.Read Then
            If Not IsDBNull(dT1("total")) Then
                texto_listado = texto_listado & TextoDetalle(0, " Reembolsos", IIf(IsDBNull(dT1("total")), 0, dT1("total")), numCaracteresImp, False, False) & New String(enter, 1)
                ' Refund voucher totals are added to total_ventas, not subtracted.
                total_ventas = total_ventas + IIf(IsDBNull(dT1("total")), 0, dT1("total"))
            End If
        End If


        'Precargar ventas
        If Desde = Hasta Then
            strSQL = "SELECT SUM(importe) AS cant_pagada FROM Precarga_Ventas WHERE Fecha='" & Format(Desde, formatoFecha) & "'" & IIf(tiendaSel <> "", " AND Tienda=" & tiendaSel, "")
            dT1 = bd.ConsultaBD_DataTableReader(strSQL)
            If dT1.Read Then
                ' caja_cobros holds the preloaded sales sum, and it is later added to the cash
                ' total.
                caja_cobros = IIf(IsDBNull(dT1("cant_pagada")), 0, dT1("cant_pagada"))
            End If
        End If

        'Gastos
        If Desde = Hasta Then
            strSQL = "SELECT SUM(Importe) AS Suma FROM Gastos WHERE fecha='" & Format(Desde, formatoFecha) & "'"
            If tiendaSel <> "" Then
                strSQL = strSQL & " AND tienda=" & tiendaSel & ""
            End If
            dT1 = bd.ConsultaBD_DataTableReader(strSQL)
            If dT1.Read Then
                ' cobros_minimo holds the expenses sum from Gastos, and it is later subtracted
                ' from the cash total.
                cobros_minimo = IIf(IsDBNull(dT1("Suma")), 0, dT1("Suma"))
            End If
        End If

        'Pagos
        strSQL = "SELECT SUM(Neto) AS Suma FROM pagos WHERE fecha BETWEEN '" & Format(Desde, formatoFecha) & "' AND '" & Format(Hasta, formatoFecha) & "'"
        If tiendaSel <> "" Then
            strSQL = strSQL & " AND tienda=" & tiendaSel & ""
        End If
        dT1 = bd.ConsultaBD_DataTableReader(strSQL)
        If dT1.Read Then
            ventas_tarjeta = IIf(IsDBNull(dT1("Suma")), 0, dT1("Suma"))
        End If

        'Anotaciones
        Dim lineasPlus As String = ""
        ' Every account payment row in the range gives one "login: anotacion" line, including rows
        ' with empty notes. Unlike the account payment section, no numCierre filter applies.
        strSQL = "SELECT login,anotacion FROM ventascobros WHERE fecha BETWEEN '" & Format(Desde, formatoFecha) & "' AND '" & Format(Hasta, formatoFecha) & "'" & IIf(TerminalListado > -1, " AND ventascobros.terminal=" & CStr(TerminalListado) & "", "")
        If tiendaSel <> "" Then
            strSQL = strSQL & " AND ventascobros.tienda=" & tiendaSel & ""
        End If
        dT1 = bd.ConsultaBD_DataTableReader(strSQL)
        While dT1.Read
            lineasPlus = lineasPlus & dT1("login") & ": " & dT1("anotacion") & enter
        End While

        ' These three keys are added with Add, so no payment-method key collected above may
        ' already use one of these names, or Dictionary.Add throws. Expenses and payments are
        ' stored as negatives, so they print with a minus sign.
        coleccionConceptos.Add("Precarga ventas", caja_cobros)
        coleccionConceptos.Add("Gastos", -cobros_minimo)
        coleccionConceptos.Add("Pagos", -ventas_tarjeta)

        'Cargar los datos de caja práctico
        Dim formaPagoDD As String
        Dim importeDeuda As Double
        Dim observacionesCaja As String
        If numCierre > -1 Then
            strSQL = "select * from final_caja_tpv where numcierre=" & CStr(numCierre)
            dT1 = bd.ConsultaBD_DataTableReader(strSQL)
            If dT1.Read Then
                formaPagoDD = dT1("forma_deuda")
                importeDeuda = IIf(IsDBNull(dT1("deudas_cliente")), 0, dT1("deudas_cliente"))
                observacionesCaja = IIf(IsDBNull(dT1("observaciones")), "", dT1("observaciones"))
            End If
        End If

        ' The first Total is total_ventas only. It covers sales minus debts and returns, plus
        ' account payments, minimum payments and refund vouchers.
        texto_listado = texto_listado & textoDerecha("----------", numCaracteresImp) & New String(enter, 1)
        texto_listado = texto_listado & TextoDetalle(0, "Total", total_ventas, numCaracteresImp, False, False) & New String(enter, 1)

        Dim separador As String = ""
        ' The loop runs from 0 to numCaracteresImp - 1. A width of 40 gives 40 "="
        ' characters.
        For i As Integer = 0 To numCaracteresImp - 1
            separador = separador & "="
        Next
        texto_listado = texto_listado & separador & New String(enter, 1)
        texto_listado = texto_listado & totalCobMinimo

        ' Concepts print in the order their keys were first added. Payment methods come first,
        ' followed by Precarga ventas, Gastos and Pagos.
        For Each concepto As KeyValuePair(Of String, Double) In coleccionConceptos
            texto_listado = texto_listado & TextoDetalle(0, concepto.Key, concepto.Value, numCaracteresImp, False, False) & New String(enter, 1)
        Next

        ' The cash total adds preloads and removes expenses and payments. For example, 500 + 100 -
        ' 30 - 70 gives 500.
        Dim totalCaja As Double = total_ventas + caja_cobros - cobros_minimo - ventas_tarjeta
        texto_listado = texto_listado & textoDerecha("----------", numCaracteresImp) & New String(enter, 1)
        texto_listado = texto_listado & TextoDetalle(0, "Total caja", totalCaja, numCaracteresImp, False, False) & New String(enter, 1)
        texto_listado = texto_listado & New String(enter, 1)
        ' The notes collected from account payments go last, passed through CortarTextoLargo with
        ' the printer width.
        texto_listado = texto_listado & CortarTextoLargo(numCaracteresImp, lineasPlus) & New String(enter, 1)

        ' The text is only stored here. Printing it is left to whatever reads ListadoTextoPlano.
        ListadoTextoPlano = texto_listado

    End Sub

End Class
