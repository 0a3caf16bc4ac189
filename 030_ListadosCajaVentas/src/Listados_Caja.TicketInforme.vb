' Builds a ticket-format daily cash report by emptying the report tables listcaj and ListcajLin
' and refilling them from the sales database. Ticket rows ("Para Agencia", debt, "Comisión",
' "ANULADO") and the cash-in and cash-out rows are buffered in a DataTable and inserted together
' by one adapter Update. Payment-method and card breakdown lines go straight to
' bdInformes.GrabacionBD instead. After the lines, header columns of listcaj (totals, dates,
' detail text, closure data, translated titles) are set with Update statements. The class fields
' Desde, Hasta, TerminalListado, numCierre, tiendaSel and impuestoincluido must be set before the
' call, because they drive every filter.
Imports System.Data.OleDb

Partial Public Class Listados_Caja

    Private Sub CrearListadoCajaDiariaGeneralFormatoTicket()

        Dim imp1 As Double = 0
        Dim imp2 As Double = 0
        Dim mnt_Anulado As Double = 0
        Dim TotalEfect As Double = 0
        Dim TotalTarj As Double = 0
        Dim TotalRecargoTarj As Double = 0
        Dim TotalSalidas As Double = 0
        Dim TotalEntradas As Double = 0
        Dim TotalFacturacion As Double = 0
        Dim sql As String = ""

        ' Both report tables are emptied first, so the Fill below loads the ListCajLin schema with
        ' no old lines.
        bdInformes.GrabacionBD("Delete From listcaj")

        Dim id = bdInformes.GrabacionBD("Delete From Listcajlin")

        Dim dtinformes As New DataTable
        ' The command builder derives the INSERT from this SELECT. Rows added to dtinformes reach
        ' the database only when dpinformes.Update runs after all passes.
        Dim dpinformes As New OleDbDataAdapter("Select * From ListCajLin", conexionInformes)
        Dim cbinformes As New OleDbCommandBuilder(dpinformes)
        dpinformes.InsertCommand = cbinformes.GetInsertCommand(True)
        dpinformes.Fill(dtinformes)

        ' Dates go between # delimiters in formatoFecha, the Access/Jet date literal form. A
        ' TerminalListado of -1 means all terminals. A numCierre above -1 limits rows to that
        ' closure and to the current Terminal, not TerminalListado. A shop filter also needs a
        ' Ticket_Tienda that is set and differs from the shop.
        sql = "Select vencimlin.*, conductorescaja.descripcion as Nomconductor,conductorescaja.tarjeta as tarjconduc From Vencimlin left join conductorescaja on vencimlin.codconductor = conductorescaja.codigo where tickets >= #" & Format(Desde, formatoFecha) & "# and tickets <= #" & Format(Hasta, formatoFecha) & "#" & IIf(TerminalListado > -1, " AND Terminal = '" & TerminalListado & "'", "")
        If numCierre > -1 Then
            sql = sql & " AND EnCierre = " & numCierre & " AND Terminal='" & TextoSql(Terminal) & "'"
        End If
        If tiendaSel <> "" Then sql = sql & " AND Tienda = '" & TextoSql(tiendaSel) & "' AND Ticket_Tienda IS NOT NULL AND Ticket_Tienda<>'" & TextoSql(tiendaSel) & "'"
        sql = sql & " ORDER BY VencimLin.TotalConductor DESC"

        Dim v As DataTableReader
        v = bd.ConsultaBD_DataTableReader(sql)

        While v.Read
            Dim rowinformes As DataRow
            rowinformes = dtinformes.NewRow
            rowinformes.Item("Ticket") = v("Ticket")
            rowinformes.Item("Descripcion") = "Para Agencia"
            ' When tax is not included in Bruto, it is added back. For example, Bruto 100 and
            ' Impuesto 21 give a Total of 121.
            If impuestoincluido = True Then
                rowinformes.Item("Total") = v("Bruto")
            Else
                rowinformes.Item("Total") = v("Bruto") + v("Impuesto")
            End If
            dtinformes.Rows.Add(rowinformes)

            Dim imp_deuda As Double = 0
            ' tiene_deuda fills imp_deuda by reference. The amount goes in as a negative line
            ' under the same ticket.
            If tiene_deuda(bd, v("codigo"), imp_deuda, False) Then
                rowinformes = dtinformes.NewRow
                rowinformes.Item("Ticket") = v("Ticket")
                rowinformes.Item("Descripcion") = "Modifica el IVA Base"
                rowinformes.Item("Total") = -imp_deuda
                dtinformes.Rows.Add(rowinformes)

            End If

            ' Payment method 3 lists each card charge from tipotarjeta for this ticket. Other
            ' methods add a single line only when the driver total is positive. Replace turns a
            ' decimal comma into a point so the amount reads as a number in SQL.
            If v("FormadePago") = 3 Then
                Dim vtar As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from tipotarjeta where tarjeta = " & v("Ticket"))
                While vtar.Read
                    Dim idLinTarjeta As Integer = bdInformes.GrabacionBD("Insert Into ListcajLin (Descripcion,Total,Negrillas) Values " _
                                  & "('" & TextoSql(vtar("Descripcion")) & "','" _
                                  & Replace(vtar("TotalBruto"), ",", ".") & "',-1)")
                End While
            ElseIf v("totalConductor") > 0 Then
                ' The net amount removes the card surcharge and the debt discount. For example,
                ' Bruto 100, recargotarjeta 2 and DescuentoDeuda 5 give 93. A null discount counts
                ' as 0. An exception in the block leaves valor with whatever had been subtracted
                ' up to that point.
                Dim valor As Double = v("Bruto")
                Try
                    If v("recargotarjeta") > 0 Then valor = valor - v("recargotarjeta")
                    Dim descDeuda As Double = 0
                    If IsDBNull(v("DescuentoDeuda")) = False Then descDeuda = v("DescuentoDeuda")
                    If descDeuda > 0 Then valor = valor - descDeuda
                Catch ex As Exception
                End Try

                Dim idLinPago As Integer = bdInformes.GrabacionBD("Insert Into ListcajLin (Descripcion,Total,Negrillas) Values " _
                           & "('" & TextoSql(obtenerNomFormaPagoXCodigo(bd, v("FormadePago"))) & "','" _
                           & Replace(valor, ",", ".") & "',-1)")

            End If
        End While

        sql = "Select vencimlin.*, conductorescaja.descripcion as Nomconductor,conductorescaja.tarjeta as tarjconduc From Vencimlin left join conductorescaja on vencimlin.codconductor = conductorescaja.codigo where tickets >= #" & Format(Desde, formatoFecha) & "# and tickets <= #" & Format(Hasta, formatoFecha) & "#" & IIf(TerminalListado > -1, " AND Terminal = '" & TerminalListado & "'", "")
        If numCierre > -1 Then
            sql = sql & " AND EnCierre = " & numCierre & " AND Terminal='" & TextoSql(Terminal) & "'"
        End If
        If tiendaSel <> "" Then sql = sql & " AND Tienda = '" & TextoSql(tiendaSel) & "' AND Ticket_Tienda IS NOT NULL AND Ticket_Tienda<>'" & TextoSql(tiendaSel) & "'"
        ' The second pass uses the same filters, sorted by payment method. Each ticket gets an
        ' opposite-signed "Comisión" row (-121 in the example above). It also gets a payment line
        ' at the full Bruto, with no deductions.
        sql = sql & " ORDER BY FormadePago"

        v = bd.ConsultaBD_DataTableReader(sql)

        While v.Read
            Dim rowinformes As DataRow
            rowinformes = dtinformes.NewRow
            rowinformes.Item("Ticket") = v("Ticket")
            rowinformes.Item("Descripcion") = "Comisión"
            If impuestoincluido = True Then
                rowinformes.Item("Total") = -v("Bruto")
            Else
                rowinformes.Item("Total") = -(v("Bruto") + v("Impuesto"))
            End If

            dtinformes.Rows.Add(rowinformes)
            If v("totalConductor") > 0 Then
                Dim idLinComision As Integer = bdInformes.GrabacionBD("Insert Into ListcajLin (Descripcion,Total,Negrillas) Values " _
                           & "('" & TextoSql(obtenerNomFormaPagoXCodigo(bd, v("FormadePago"))) & "','" _
                           & Replace(v("Bruto"), ",", ".") & "',-1)")
            End If
        End While

        '*********************************************************
        sql = "Select * From VencimLin where (TotalConductor - RecargoTarjeta = 0) and tickets >= #" & Format(Desde, formatoFecha) & "# and tickets <= #" & Format(Hasta, formatoFecha) & "#" & IIf(TerminalListado > -1, " AND Terminal = '" & TerminalListado & "'", "")
        If numCierre > -1 Then
            sql = sql & " AND EnCierre = " & numCierre & " AND Terminal='" & TextoSql(Terminal) & "'"
        End If
        If tiendaSel <> "" Then sql = sql & " AND Tienda = '" & TextoSql(tiendaSel) & "' AND Ticket_Tienda IS NOT NULL AND Ticket_Tienda<>'" & TextoSql(tiendaSel) & "'"
        ' This pass takes tickets whose driver total equals their card surcharge and marks them
        ' "ANULADO" at plain Bruto, with no tax adjustment. The ElseIf branch here runs only when
        ' that surcharge is also positive.
        sql = sql & " ORDER BY Ticket"

        v = bd.ConsultaBD_DataTableReader(sql)

        While v.Read
            Dim rowinformes As DataRow
            rowinformes = dtinformes.NewRow
            rowinformes.Item("Ticket") = v("Ticket")
            rowinformes.Item("Descripcion") = "ANULADO"
            rowinformes.Item("Total") = v("Bruto")
            dtinformes.Rows.Add(rowinformes)

            If v("FormadePago") = 3 Then
                Dim vtar As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from tipotarjeta where tarjeta = " & v("Ticket"))
                While vtar.Read
                    bdInformes.GrabacionBD("Insert Into ListcajLin (Descripcion,Total,Negrillas) Values " _
                    & "('" & TextoSql(vtar("Descripcion")) & "','" _
                    & Replace(vtar("TotalBruto"), ",", ".") & "',-1)")
                End While
            ElseIf v("totalConductor") > 0 Then
                bdInformes.GrabacionBD("Insert Into ListcajLin (Descripcion,Total,Negrillas) Values " _
                               & "('" & TextoSql(obtenerNomFormaPagoXCodigo(bd, v("FormadePago"))) & "','" _
                               & Replace(v("Bruto"), ",", ".") & "',-1)")
            End If
        End While


        ' Only the terminal and shop filters apply to this sum. The closure and Ticket_Tienda
        ' conditions are not used here. SUM over no rows returns NULL, and then no "ENTRADAS EN
        ' CAJA" row is added.
        sql = "Select Sum(TotalConductor) as Bruto from vencimlin where tickets >= #" & Format(Desde, formatoFecha) & "# and tickets <= #" & Format(Hasta, formatoFecha) & "#" & IIf(TerminalListado > -1, " AND Terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then sql = sql & " AND Tienda = '" & TextoSql(tiendaSel) & "'"
        v = bd.ConsultaBD_DataTableReader(sql)
        If v.Read Then
            If Not IsDBNull(v("Bruto")) Then
                Dim rowinformes As DataRow
                rowinformes = dtinformes.NewRow
                rowinformes.Item("Ticket") = 0
                rowinformes.Item("Descripcion") = "ENTRADAS EN CAJA"
                ' The entry total is stored negated, under ticket 0.
                rowinformes.Item("Total") = -IIf(IsDBNull(v("Bruto")), 0, v("Bruto"))
                dtinformes.Rows.Add(rowinformes)
            End If
        End If

        ' Payments out come from the pagos table, with the same terminal and shop filters. They
        ' are also stored negated, under ticket 0.
        sql = "Select Sum(importe) as Bruto from pagos where tickets >= #" & Format(Desde, formatoFecha) & "# and tickets <= #" & Format(Hasta, formatoFecha) & "#" & IIf(TerminalListado > -1, " AND Terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then sql = sql & " AND Tienda = '" & TextoSql(tiendaSel) & "'"
        v = bd.ConsultaBD_DataTableReader(sql)
        If v.Read Then
            If Not IsDBNull(v("Bruto")) Then
                Dim rowinformes As DataRow
                rowinformes = dtinformes.NewRow
                rowinformes.Item("Ticket") = 0
                rowinformes.Item("Descripcion") = "SALIDAS EN CAJA"
                rowinformes.Item("Total") = -IIf(IsDBNull(v("Bruto")), 0, v("Bruto"))
                dtinformes.Rows.Add(rowinformes)
            End If
        End If

        ' This writes every buffered row through the generated INSERT command. Rows added to
        ' dtinformes after this line would not be saved.
        Dim r = dpinformes.Update(dtinformes)

        ' Cash, card and surcharge totals are computed only for a single-day report. For a range
        ' they stay 0. These queries match informeTK on Desde and tipoInforme on TerminalListado.
        If Desde = Hasta Then
            ' Cash is any payment method whose description contains one of the three words. Card
            ' is any method flagged tarjeta.
            sql = "Select Sum(vencimTip.Bruto) as TotalBruto from vencimtip LEFT JOIN formasPago ON vencimtip.idPago = formasPago.Codigo where (FormasPago.Descripcion like '%Efectivo%' or FormasPago.Descripcion like '%Metalico%' or FormasPago.Descripcion like '%Cash%') and vencimtip.informeTK=#" & Format(Desde, formatoFecha) & "# AND vencimtip.tipoInforme='" & TerminalListado & "'" & IIf(TerminalListado > -1, " AND vencimtip.Terminal = '" & TerminalListado & "'", "")
            If tiendaSel <> "" Then sql = sql & " AND vencimTip.Tienda = '" & TextoSql(tiendaSel) & "'"
            v = bd.ConsultaBD_DataTableReader(sql)
            If v.Read Then
                If Not IsDBNull(v("TotalBruto")) Then TotalEfect = v("TotalBruto")
            End If
            sql = "Select Sum(vencimTip.Bruto) as TotalBruto from vencimtip LEFT JOIN formasPago ON vencimtip.idPago = formasPago.Codigo where FormasPago.tarjeta = TRUE and vencimtip.informeTK=#" & Format(Desde, formatoFecha) & "# AND vencimtip.tipoInforme='" & TerminalListado & "'" & IIf(TerminalListado > -1, " AND vencimtip.Terminal = '" & TerminalListado & "'", "")
            If tiendaSel <> "" Then sql = sql & " AND vencimTip.Tienda = '" & TextoSql(tiendaSel) & "'"
            v = bd.ConsultaBD_DataTableReader(sql)
            If v.Read Then
                If Not IsDBNull(v("TotalBruto")) Then TotalTarj = v("TotalBruto")
            End If

            sql = "Select Sum(vencimTip.recargotarjeta) as TotalRecargoTarjeta from vencimTip WHERE vencimtip.informeTK=#" & Format(Desde, formatoFecha) & "# AND vencimtip.tipoInforme='" & TerminalListado & "'" & IIf(TerminalListado > -1, " AND vencimtip.Terminal = '" & TerminalListado & "'", "")
            If tiendaSel <> "" Then sql = sql & " AND Tienda = '" & TextoSql(tiendaSel) & "'"
            If numCierre > -1 Then sql = sql & " AND EnCierre = " & numCierre & " AND Terminal='" & TextoSql(Terminal) & "'"
            v = bd.ConsultaBD_DataTableReader(sql)
            If v.Read Then TotalRecargoTarj = IIf(IsDBNull(v("TotalRecargoTarjeta")), 0, v("TotalRecargoTarjeta"))
        End If


        ' The detail text starts with the title, then adds one "description;amount" pair per
        ' non-virtual payment row, each ending in a carriage return.
        Dim sDetalle As String = "CIERRE DE CAJA A FECHA "
        sql = "Select vencimTip.Bruto as TotalBruto, FormasPago.Descripcion as Descripcion from vencimtip LEFT JOIN formasPago ON vencimtip.idPago = formasPago.Codigo where ( FormasPago.virtual <> True ) and tickets >= #" & Format(Desde, formatoFecha) & "# and tickets <= #" & Format(Hasta, formatoFecha) & "#" & IIf(TerminalListado > -1, " AND vencimtip.Terminal = '" & TerminalListado & "'", "")

        If tiendaSel <> "" Then sql = sql & " AND vencimTip.Tienda = '" & TextoSql(tiendaSel) & "'"
        v = bd.ConsultaBD_DataTableReader(sql)
        While v.Read
            sDetalle = sDetalle & v("Descripcion") & ";" & v("TotalBruto") & ControlChars.Cr
        End While

        ' The Update has no WHERE clause, so it sets these columns on every row of listcaj. Totals
        ' use a decimal point, and the dates use the current culture's short date format.
        bdInformes.GrabacionBD("Update listcaj SET nut_empresa='" & TextoSql(Emp_Nombre) & "',espacio='" & TextoSql(espacio) & "',ds_desde='" & Desde.ToShortDateString & "',ds_hasta='" & Hasta.ToShortDateString & "',ds_tottarjetas=" & Replace(TotalTarj, ",", ".") & ",ds_totrecargo=" & Replace(TotalRecargoTarj, ",", ".") & ",ds_totefectivo=" & Replace(TotalEfect, ",", "."))

        If migracion Then bdInformes.GrabacionBD("Update listcaj SET Tienda='" & TextoSql(tiendaSel) & "'")

        ' Only the first 254 characters are kept. Longer detail text is cut mid-entry.
        Dim idDetalle As Integer = bdInformes.GrabacionBD("Update listcaj SET Detalle='" & TextoSql(Mid(sDetalle, 1, 254)) & "'")


        ' For a closure, its document data comes from listados joined with listadostienda. Null
        ' columns become an empty string or 0 before they are written.
        If numCierre > -1 Then
            sql = "Select *,listados.* From listados LEFT JOIN listadostienda ON listados.Codigo=ListadosTienda.Codigo Where listados.Codigo = " & numCierre
            v = bd.ConsultaBD_DataTableReader(sql)
            If v.Read Then
                Dim numDocTerm As String = IIf(IsDBNull(v("NumDocTerminal")), "", v("NumDocTerminal"))
                Dim TerminalDoc As Double = IIf(IsDBNull(v("TerminalDoc")), 0, v("TerminalDoc"))
                Dim serieDocTerm As String = IIf(IsDBNull(v("SerieDocTerminal")), "", v("SerieDocTerminal"))
                bdInformes.GrabacionBD("Update listcaj SET ds_numTicket='" & Replace(TerminalDoc, ",", ".") & "',ds_numCierre='" & TextoSql(numDocTerm) & "',ds_terminalDoc = " & TerminalListado & ",ds_serieDoc='" & TextoSql(serieDocTerm) & "'")
            End If
        End If

        ' Outside Spanish, the report titles are replaced with text from traducirTexto. The dates
        ' are appended to the two range titles.
        If idiomaTrad <> "Español" Then

            'IDENTIFICACION
            Dim idUpdate As Integer
            idUpdate = bdInformes.GrabacionBD("Update Listcaj SET ds_tit4 = '" & TextoSql(traducirTexto(bd, "CIERRE DE CAJA A FECHA")) & " " & Desde.ToShortDateString & "'")
            idUpdate = bdInformes.GrabacionBD("Update Listcaj SET ds_tit6 = '" & TextoSql(traducirTexto(bd, "HASTA FECHA")) & " " & Hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("Update Listcaj SET nut_totefect = '" & TextoSql(traducirTexto(bd, "TOTAL EFECTIVO")) & "'")
            bdInformes.GrabacionBD("Update Listcaj SET nut_totentrad = '" & TextoSql(traducirTexto(bd, "TOTAL ENTRADAS")) & "'")
            bdInformes.GrabacionBD("Update Listcaj SET nut_totsalidas = '" & TextoSql(traducirTexto(bd, "TOTAL SALIDAS")) & "'")

            ' Idioma
            '***************************************************************************************
            If TotalEfect > 0 Then
                idUpdate = bdInformes.GrabacionBD("Update Listcaj SET ds_tit1 = '" & TextoSql(traducirTexto(bd, "EFECTIVO")) & "'")
            End If
            If TotalRecargoTarj > 0 Then
                idUpdate = bdInformes.GrabacionBD("Update Listcaj SET ds_tit3 = '" & TextoSql(traducirTexto(bd, "Total recargo tarjeta por agencia")) & "'")
            End If
            If TotalTarj > 0 Then
                idUpdate = bdInformes.GrabacionBD("Update Listcaj SET ds_tit2 = '" & TextoSql(traducirTexto(bd, "TOTAL TARJETAS")) & "'")
            End If

            bdInformes.GrabacionBD("Update Listcaj SET ds_tit5 = '" & TextoSql(traducirTexto(bd, "FACTURACION TOTAL")) & "'")
            bdInformes.GrabacionBD("Update Listcaj SET nut_pagos = '" & TextoSql(traducirTexto(bd, "PAGOS")) & "'")
            bdInformes.GrabacionBD("Update Listcaj SET nut_anulados = '" & TextoSql(traducirTexto(bd, "FACTURAS CANCELADAS")) & "'")
            idUpdate = bdInformes.GrabacionBD("Update Listcaj SET nut_totfact = '" & TextoSql(traducirTexto(bd, "TOTAL FACTURACION")) & "'")

        End If

    End Sub

    ''' <summary>
    ''' Null or DBNull becomes an empty string. Other values are converted to text with each single
    ''' quote doubled, so "l'agence" becomes "l''agence" inside an SQL literal.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function
End Class
