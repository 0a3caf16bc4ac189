' Computes the voucher, collection, debt and observation figures for a cash and sales report by
' querying LPC_Cabecera_Ventas or LPC_Observaciones over the Desde to Hasta date range. Each query
' is built by string concatenation and is narrowed by the shared TerminalListado and tiendaSel
' settings, and in some queries by numCierre. Store names pass through TextoSql before they are
' placed in the query. Several methods also change shared class state: cobroVales is reduced,
' totalDia is increased, and fPago collects amounts per payment-form name. The final totals
' therefore depend on which methods run and how many times.
Imports Utilidades

Partial Public Class Listados_Caja
    '**********************************************************************************************************
    'TRAMO PARA VENTAS TIPO VALE: 
    'Emisiones   -> se añaden al total del día
    'Redenciones -> se restan al total del día
    '**********************************************************************************************************
    Private Function ObtenerEmisionDeVales() As Double
        ' Adds up non-voided ticket, ticket-copy and invoice headers referenced 'EV' and returns
        ' the result without touching shared state.
        Dim s As String = ""
        Dim dr As DataTableReader
        Dim importeEmisionVale As Double = 0

        'Emiones de Vales
        s = "select SUM(VEN_Importe) as VEN_Importe from LPC_Cabecera_Ventas where VEN_FechaContable >='" & Format(Desde, formatoFecha) & "' and VEN_FechaContable <='" & Format(Hasta, formatoFecha) & "' and VEN_Anulado = 0 and VEN_TipoDoc IN (" & TablaTipoMovimientosTrastienda.TipoDocVentaTicket & "," & TablaTipoMovimientosTrastienda.TipoDocImpresionCopiaTicket & "," & TablaTipoMovimientosTrastienda.TipoDocVentaFactura & ")" & IIf(TerminalListado > -1, " and VEN_Terminal=" & CStr(TerminalListado), "")
        ' A closing number keeps only that closing's tickets; the terminal stays as filtered above.
        If numCierre > -1 Then
            s &= " and VEN_Cierre = " & CStr(numCierre)
        End If
        ' The store filter keeps rows for the selected store only when their auxiliary terminal is
        ' NULL or is one of that store's registers.
        If tiendaSel <> "" Then
            s &= " and VEN_Aux_Tienda='" & TextoSql(tiendaSel) & "' and ((VEN_Aux_Terminal IS NULL) or (VEN_AUX_Terminal IN (SELECT TER_CODIGO FROM [LPC_Cajas Registradora] WHERE TER_TIENDA='" & TextoSql(tiendaSel) & "'))) "
        End If
        s &= " AND VEN_ReferenciaTicket = 'EV'"

        ' A SUM query returns a single row. When nothing matches, that row is NULL, the IsDBNull
        ' check skips it and the result stays 0.
        dr = bd.ConsultaBD_DataTableReader(s)
        While dr.Read
            If Not IsDBNull(dr("VEN_Importe")) Then
                importeEmisionVale += dr("VEN_Importe")
            End If
        End While
        dr.Close()

        Return importeEmisionVale 'Emisiones de Vales

    End Function

    ''' <summary>
    ''' Subtracts two sums from the shared cobroVales and then formats one detail line with the
    ''' value that remains. The first sum covers voucher documents and the second covers ticket
    ''' sales referenced 'ES'. When esFormaPago is True, nothing is subtracted and the current value
    ''' is printed. Each call without esFormaPago subtracts again: with cobroVales at 100 and sums
    ''' of 30 and 20, the first call prints 50 and a second call prints 0.
    ''' </summary>
    Private Function ObtenerCobrosValesDescuento(ByVal esFormaPago As Boolean) As String
        Dim s As String = ""
        Dim dr As DataTableReader
        Dim textoVales As String = ""

        ' Neither query in this method filters by closing number. Their store filter checks only
        ' VEN_Aux_Tienda, not the store's terminals.
        s = "select SUM(VEN_Importe) as VEN_Importe from LPC_Cabecera_Ventas where VEN_FechaContable >='" & Format(Desde, formatoFecha) & "' and VEN_FechaContable <='" & Format(Hasta, formatoFecha) & "' and VEN_Anulado = 0 and VEN_TipoDoc = " & TablaTipoMovimientosTrastienda.TipoDocVale & IIf(TerminalListado > -1, " and VEN_Terminal=" & CStr(TerminalListado), "")
        If tiendaSel <> "" Then
            s &= " and VEN_Aux_Tienda='" & TextoSql(tiendaSel) & "'"
        End If
        dr = bd.ConsultaBD_DataTableReader(s)
        If dr.Read Then
            If Not IsDBNull(dr("VEN_Importe")) Then
                If Not esFormaPago Then
                    cobroVales -= IIf(IsDBNull(dr("VEN_Importe")), 0, dr("VEN_Importe"))
                End If

            End If
        End If
        dr.Close()

        s = "select SUM(VEN_Importe) as VEN_Importe from LPC_Cabecera_Ventas where VEN_FechaContable >='" & Format(Desde, formatoFecha) & "' and VEN_FechaContable <='" & Format(Hasta, formatoFecha) & "' and VEN_Anulado = 0 and VEN_TipoDoc = " & TablaTipoMovimientosTrastienda.TipoDocVentaTicket & " AND VEN_ReferenciaTicket='ES'" & IIf(TerminalListado > -1, " and VEN_Terminal=" & CStr(TerminalListado), "")
        If tiendaSel <> "" Then
            s &= " and VEN_Aux_Tienda='" & TextoSql(tiendaSel) & "'"
        End If
        dr = bd.ConsultaBD_DataTableReader(s)
        If dr.Read Then
            If Not IsDBNull(dr("VEN_Importe")) Then
                If Not esFormaPago Then
                    cobroVales -= IIf(IsDBNull(dr("VEN_Importe")), 0, dr("VEN_Importe"))
                End If
            End If

        End If
        dr.Close()

        ' The line is built from cobroVales, not from a local total, so it includes whatever
        ' earlier code left in that field.
        textoVales &= TextoDetalle(0, "COBRO VTO. ESPECIAL. (*1) <EV>", cobroVales, numCaracteresImp, esFormaPago, CierreCiego) & vbCrLf

        Return textoVales


    End Function

    ''' <summary>
    ''' Adds up all non-voided debt documents in the date range for every terminal, store and
    ''' closing. A NULL sum becomes 0.
    ''' </summary>
    Private Function Obtenerdeudaspendientes() As String
        Dim s As String = ""
        Dim dr As DataTableReader
        Dim textoVales As String = ""
        Dim totalDeudas As Double = 0

        s = "select SUM(VEN_Importe) as VEN_Importe from LPC_Cabecera_Ventas where VEN_FechaContable >='" & Format(Desde, formatoFecha) & "' and VEN_FechaContable <='" & Format(Hasta, formatoFecha) & "' and VEN_Anulado = 0 and VEN_TipoDoc = " & TablaTipoMovimientosTrastienda.TipoDocDeuda
        dr = bd.ConsultaBD_DataTableReader(s)
        If dr.Read Then
            totalDeudas = CDbl(IIf(IsDBNull(dr("VEN_Importe")), 0, dr("VEN_Importe")))
        End If
        dr.Close()

        Return totalDeudas


    End Function

    ''' <summary>
    ''' The gift-ticket collection sum goes both into the returned value and into the shared
    ''' totalDia, so each call adds it to totalDia again.
    ''' </summary>
    Private Function ObtenerCobrosTRegalo() As Double
        Dim s As String = ""
        Dim dr As DataTableReader
        Dim TR As String = ""
        Dim totalCobrosTR As Double = 0

        s = "select SUM(VEN_Importe) as VEN_Importe from LPC_Cabecera_Ventas where VEN_FechaContable >='" & Format(Desde, formatoFecha) & "' and VEN_FechaContable <='" & Format(Hasta, formatoFecha) & "' and VEN_Anulado = 0 and VEN_TipoDoc = " & TablaTipoMovimientosTrastienda.TipoDocCobroVentaTRegalo & IIf(TerminalListado > -1, " and VEN_Terminal=" & CStr(TerminalListado), "")
        If tiendaSel <> "" Then
            s &= " and VEN_Aux_Tienda='" & TextoSql(tiendaSel) & "'"
        End If
        dr = bd.ConsultaBD_DataTableReader(s)
        If dr.Read Then
            If Not IsDBNull(dr("VEN_Importe")) Then
                totalCobrosTR += IIf(IsDBNull(dr("VEN_Importe")), 0, dr("VEN_Importe"))
                totalDia += IIf(IsDBNull(dr("VEN_Importe")), 0, dr("VEN_Importe"))
            End If
        End If
        dr.Close()

        Return totalCobrosTR

    End Function


    ''' <summary>
    ''' Prints one detail line for each named debt-payment row and adds every amount to totalDia.
    ''' Each payment is also credited to fPago under a payment-form name.
    ''' </summary>
    Private Function ObtenerCobrosDeudas() As String
        Dim s As String = ""
        Dim dr As DataTableReader

        Dim textoDeudas As String = ""

        s =
            "select * from LPC_Cabecera_Ventas where VEN_FechaContable >='" & Format(Desde, formatoFecha) & "' and VEN_FechaContable <='" & Format(Hasta, formatoFecha) & "' and VEN_Anulado = 0 and VEN_TipoDoc IN (" & TablaTipoMovimientosTrastienda.TipoDocCobroVenta & ") " & IIf(TerminalListado > -1, " and VEN_Terminal=" & CStr(TerminalListado), "")
        If numCierre > -1 Then
            s &= " and VEN_Cierre = " & CStr(numCierre)
        End If
        If tiendaSel <> "" Then
            s &= " and VEN_Aux_Tienda='" & TextoSql(tiendaSel) & "' and ((VEN_Aux_Terminal IS NULL) or (VEN_AUX_Terminal IN (SELECT TER_CODIGO FROM [LPC_Cajas Registradora] WHERE TER_TIENDA='" & TextoSql(tiendaSel) & "'))) "
        End If
        ' Rows with a NULL or empty VEN_Nombre are left out. Ordering by VEN_Nombre keeps the
        ' printed lines sorted by that value.
        s &= " and VEN_Nombre is Not null and VEN_Nombre<>'' order by VEN_Nombre"
        dr = bd.ConsultaBD_DataTableReader(s)
        While dr.Read
            textoDeudas &= TextoDetalle(dr("VEN_Nombre"), "COBRO DEUDA <VC>", CDbl(dr("VEN_Importe")), numCaracteresImp, False, False) & vbCrLf

            ' totalDia grows by the row's amount whichever payment-form branch follows.
            totalDia += dr("VEN_Importe")

            ' For VEN_TipoVenta 3, the credited amounts come from the rows whose
            ' VEN_ReferenciaTicket equals this row's VEN_Nombre, each under its own VEN_FormaPago.
            ' Otherwise, only when VEN_Pagado is positive, this row's amount goes to the form
            ' whose code is VEN_TipoVenta.
            If dr("VEN_TipoVenta") = 3 Then
                Dim drc As DataTableReader

                drc = bd.ConsultaBD_DataTableReader("select * from LPC_Cabecera_Ventas where VEN_ReferenciaTicket='" & TextoSql(CStr(dr("VEN_Nombre"))) & "'")
                While drc.Read
                    Dim nomFPago As String = CStr(drc("VEN_FormaPago"))
                    ' The first amount for a form name inserts the key and later amounts add to
                    ' it. For example, 20 and then 5 under the same name leave 25.
                    If Not fPago.Keys.Contains(nomFPago) Then
                        fPago.Add(nomFPago, CDbl(drc("VEN_Importe")))
                    Else
                        fPago.Item(nomFPago) += drc("VEN_Importe")
                    End If

                End While
                ' The inner reader is closed before the outer loop reads its next row.
                drc.Close()
            Else
                If dr("VEN_Pagado") > 0 Then
                    Dim nomFPago As String = Principal.obtenerNomFormaPagoXCodigo(bd, dr("VEN_TipoVenta"))
                    If Not fPago.Keys.Contains(nomFPago) Then
                        fPago.Add(nomFPago, CDbl(dr("VEN_Importe")))
                    Else
                        fPago.Item(nomFPago) += dr("VEN_Importe")
                    End If
                End If
            End If

        End While
        dr.Close()

        Return textoDeudas


    End Function
    Private Function ObtenerObservaciones() As String
        Dim s As String = ""
        Dim dr As DataTableReader

        ' The separator line is always present, even when no observation matches.
        Dim textoObservaciones As String = "--------------------------------------------------------------------------" & vbCrLf
        s = "select * from LPC_Observaciones where OBS_Fecha >='" & Format(Desde, formatoFecha) & "' and OBS_Fecha <='" & Format(Hasta, formatoFecha) & "'" & IIf(TerminalListado > -1, " and OBS_Terminal=" & CStr(TerminalListado), "")
        If tiendaSel <> "" Then
            s &= " and OBS_Tienda='" & TextoSql(tiendaSel) & "'"
        End If

        dr = bd.ConsultaBD_DataTableReader(s)
        While dr.Read
            ' Each observation adds its text, a CRLF and its date, followed by Chr(13) alone
            ' rather than a CRLF.
            textoObservaciones = textoObservaciones & dr("OBS_Texto") & vbCrLf & dr("OBS_Fecha") & Chr(13)
        End While
        dr.Close()

        Return textoObservaciones
    End Function

    ''' <summary>
    ''' Doubles every single quote so the value fits inside a single-quoted SQL literal, for example
    ''' a'b becomes a''b. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        Return If(valor, "").Replace("'", "''")
    End Function


End Class
