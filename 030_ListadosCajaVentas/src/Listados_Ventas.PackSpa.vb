' Builds a sales report from the main database into the reports database. It first clears the
' previous report. It then reads ticket headers for the Desde–Hasta range, optionally limited to
' one store, and re-reads each ticket's lines to append one report row per line to a DataTable
' bound to ListadoVentasSpa. Several passes share that table and the same running totals: sales,
' manual collections, optional complete lines and returns. The totals are then written to
' current_account, after which ListadoDetalleVentas rows are copied into ListadoVentasSpaDetalle
' and, unless the language is English, translated headings are stamped on both tables. The order
' matters: each Fill must give the table its schema before NewRow is called, and each Update must
' flush the rows before the table is reset.
Imports System.Data.OleDb
Imports Proyecto_Tpv
Imports Utilidades
Partial Public Class Listados_Ventas


    ''' <summary>
    ''' Takes no parameters. Every input comes from class-level state: Desde, Hasta, tiendaSel,
    ''' formatoFecha, bd, bdInformes, conexionInformes, impuestoincluido, List_Completo,
    ''' FacturasPeruChile, migracion, idiomaTrad, Emp_Nombre and espacio.
    ''' </summary>
    Private Sub CrearListadoVentasxPackSpa()
        Dim sSQL As String = ""
        Dim rs, rs1 As DataTableReader
        ' These running totals are shared by all passes and end up in current_account: TotalBase
        ' goes to base_liquidable, TotalEfectivo to importe_impuesto, TotalTarjeta to
        ' importe_after_taxes, TotalCaja to bank_account_id and TotalVales to payment_mode_id.
        Dim TotalTarjeta As Double = 0
        ' Counts header rows read (one per grouped ticket) in the first three passes, not report
        ' rows. The returns pass does not increment it, and the result is written to
        ' entity_invoice_id.
        Dim TotalOperaciones As Long = 0
        Dim TotalBase As Double = 0
        Dim TotalEfectivo As Double = 0
        Dim TotalVales As Double = 0
        Dim TotalCaja As Double = 0
        Dim TotalZ As Double = 0
        Dim queryRenglones As String
        ' Doubles single quotes so the store code stays inside an SQL string literal, e.g. O'Neil
        ' becomes O''Neil. The emptiness checks below still test tiendaSel itself.
        Dim tiendaFiltro As String = Replace(tiendaSel, "'", "''")

        Dim Resultat As Integer
        'ListadoVentasSpa
        Resultat = bdInformes.GrabacionBD("Borrar Tabla Informe")

        ' Filling this table loads the column schema of ListadoVentasSpa, so NewRow produces rows
        ' with the report's columns. Update later sends INSERTs only for rows added after the
        ' Fill.
        Dim tablaListado As New DataTable
        ' Because of Select *, positional indexes such as renglon(1), (2), (9), (16), (19) and
        ' (20) depend on the physical column order of ListadoVentasSpa.
        Dim dataAdapterVentas As New OleDbDataAdapter("Select * from ListadoVentasSpa", conexionInformes)
        Dim myCommandBuilder As New OleDbCommandBuilder(dataAdapterVentas)
        ' With GetInsertCommand(True), the insert parameters are named after the source columns.
        ' The command is built from the same Select * schema that Fill loads.
        dataAdapterVentas.InsertCommand = myCommandBuilder.GetInsertCommand(True)
        Dim Resultado As Integer = dataAdapterVentas.Fill(tablaListado)
        Dim renglon As DataRow

        ' TotalTarjeta is queried only for a single-day report. For a range of days it stays 0,
        ' and 0 is what gets written to importe_after_taxes.
        If Desde = Hasta Then
            sSQL = "Select Sum(Total) from TicketClientes where Mid([tpv],1," & Format(Desde, formatoFecha) & ")='" & tiendaFiltro & "'"
            rs = bd.ConsultaBD_DataTableReader(sSQL)
            If rs.Read Then
                ' A null sum, when no rows match, becomes 0. Both IIf branches are evaluated, but
                ' reading rs.Item(0) has no side effect.
                TotalTarjeta = IIf(IsDBNull(rs.Item(0)), 0, rs.Item(0))
            End If
        End If
        ' First pass: tickets with estado other than 'E' whose line date falls within the range,
        ' both ends included. The GROUP BY makes each store, division, customer, date and invoice
        ' combination one header row. The # delimiters make these Access date literals, so
        ' formatoFecha must produce a date the database engine can parse.
        sSQL = "SELECT Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Econta_pase.Cliente, Ticket_Clientes.Codcli, lineatickets.FechaTicket, lineatickets.NumFra, sum(cantidad) as contador, MonedaBase * Sum(lineatickets.Oferta * lineatickets.Unidades) AS bases, Sum([Oferta]*[Unidades]*([IVA]/100)*[monedaBase]) AS IVA,Sum([Oferta]*[Unidades]*([Recargo]/100)*[monedabase]) AS Equivalencia FROM (ticket_Clientes join lineatickets on ticket_clientes.numfra = lineatickets.numfra and ticket_clientes.fechaline = lineatickets.fechaline and ticket_clientes.fechaTicket = lineatickets.fechaTicket) inner Join econta_pase On (ticket_clientes.coddiv=econta_pase.coddiv and ticket_clientes.codcli = econta_pase.codcli) where estado <>'E' AND (lineatickets.FechaTicket>=#" & Format(Desde, formatoFecha) & "# And lineatickets.FechaTicket<=#" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            ' The store filter is applied to all three tables, and the fechaline/fechaTicket join
            ' conditions are repeated in the WHERE clause.
            sSQL = sSQL & " and ticket_clientes.tpv='" & tiendaFiltro & "' And lineatickets.Tpv='" & tiendaFiltro & "' And econta_pase.Tpv='" & tiendaFiltro & "' and ticket_clientes.fechaline = lineatickets.fechaline and ticket_clientes.fechaTicket = lineatickets.fechaTicket"
        End If
        ' ORDER BY tpv makes report rows be inserted grouped by store.
        sSQL = sSQL & " GROUP BY Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Ticket_Clientes.Codcli, LineaTickets.FechaTicket, LineaTickets.NumFra ORDER BY Ticket_Clientes.tpv"
        rs = bd.ConsultaBD_DataTableReader(sSQL)
        ' Nested loop: for every header row, rs1 re-reads the lines of that invoice. For example,
        ' a ticket with three lines of positive units yields three report rows.
        Do While rs.Read
            TotalOperaciones = TotalOperaciones + 1
            ' Lines are selected by NumFra alone (plus the store, if one is set) and must have
            ' positive Unidades. The invoice number is embedded as quoted text.
            queryRenglones = "select * from lineatickets where lineatickets.NumFra='" & rs.Item("NumFra") & "' and Unidades >0"
            If tiendaSel <> "" Then
                queryRenglones = queryRenglones & " and lineatickets.Tpv='" & tiendaFiltro & "'"
            End If
            rs1 = bd.ConsultaBD_DataTableReader(queryRenglones)

            Do While rs1.Read
                renglon = tablaListado.NewRow
                ' Header fields come from rs and line fields from rs1. Cliente and NombreCliente
                ' both receive the same Subfamilia value.
                renglon("Tpv") = rs.Item("tpv")
                renglon("Cliente") = rs.Item("Subfamilia")
                renglon("NombreCliente") = rs.Item("Subfamilia")
                renglon("CodCli") = rs.Item("Codcli")
                renglon("Articulo") = rs1.Item("Item")
                renglon("ImporteLinea") = rs1.Item("Importe")
                ' Column 9 first gets the raw unit count. It may be replaced below by a prefixed
                ' string, so it has to accept text.
                renglon(9) = rs1.Item("Unidades")
                renglon("Precio") = rs1.Item("Oferta")
                renglon("FechaVenta") = rs.Item("FechaTicket")
                renglon("Tipo") = rs.Item("TipoVenta")
                ' When taxes are included, bases is the gross amount, so the net is bases minus
                ' taxes and column 16 holds bases. Otherwise bases is the net and column 16 adds
                ' the taxes. Example: bases 121, IVA 21, Equivalencia 0 gives 100/21/121 when
                ' included and 121/21/142 when excluded.
                If impuestoincluido Then
                    renglon(1) = rs1("bases") - (rs1("IVA") + rs1("Equivalencia"))
                    renglon(2) = (rs1("IVA")) + (rs1("Equivalencia"))
                    renglon(16) = rs1("bases")
                Else
                    renglon(1) = rs1("bases")
                    renglon(2) = (rs1("IVA")) + (rs1("Equivalencia"))
                    renglon(16) = rs1("bases") + ((rs1("IVA")) + (rs1("Equivalencia")))
                End If
                ' Only lines with Entregado "0" add to TotalBase and TotalEfectivo. The report row
                ' is added whatever the flag.
                If rs1.Item("Entregado") = "0" Then
                    TotalBase = TotalBase + rs1("bases")
                    ' Multiplying by 1 forces the late-bound Importe value into a number before it
                    ' is added.
                    TotalEfectivo = TotalEfectivo + (1 * rs1.Item("Importe"))
                End If
                ' Column 19 is always "0". Column 20 labels the pass that produced the row; here
                ' "v" marks the first pass.
                renglon(19) = "0"
                renglon(20) = "v"
                ' Entregado "1" prefixes the unit count with "*". The TipoVenta 4 check runs
                ' afterwards and replaces it with "R", so 2 delivered units on a type 4 sale show
                ' as "R2".
                If rs1.Item("Entregado") = "1" Then
                    renglon(9) = "*" & rs1.Item("Unidades")
                End If
                If rs.Item("TipoVenta") = 4 Then
                    renglon(9) = "R" & rs1.Item("Unidades")
                End If
                tablaListado.Rows.Add(renglon)
            Loop
        Loop

        ' Second pass: the same shape as the first, but lines are joined on codcli and fechaline
        ' instead of fechaTicket. There is no estado condition, and the lower bound is tested on
        ' FechaCaja rather than the line date.
        sSQL = "SELECT Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Econta_pase.Cliente, Ticket_Clientes.Codcli, lineatickets.Fechaticket, lineatickets.NumFra,sum(cantidad) as contador, MonedaBase * Sum(lineatickets.Oferta * lineatickets.Unidades) AS bases, Sum([Oferta]*[Unidades]*([IVA]/100)*[monedaBase]) AS IVA,Sum([Oferta]*[Unidades]*([Recargo]/100)*[monedabase]) AS Equivalencia FROM (ticket_Clientes join lineatickets on ticket_clientes.numfra = lineatickets.numfra and lineatickets.codcli = ticket_clientes.codcli and lineatickets.fechaline = ticket_clientes.fechaline) inner Join econta_pase On (ticket_clientes.coddiv=econta_pase.coddiv and ticket_clientes.codcli = econta_pase.codcli) where (FechaCaja>=#" & Format(Desde, formatoFecha) & "# And lineatickets.FechaTicket<=#" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sSQL = sSQL & " and ticket_clientes.tpv='" & tiendaFiltro & "' And lineatickets.Tpv='" & tiendaFiltro & "' And econta_pase.Tpv='" & tiendaFiltro & "' and ticket_clientes.fechaline = lineatickets.fechaline and ticket_clientes.fechaTicket = lineatickets.fechaTicket"
        End If
        sSQL = sSQL & " GROUP BY Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Ticket_Clientes.Codcli, LineaTickets.FechaTicket, LineaTickets.NumFra ORDER BY Ticket_Clientes.tpv"
        rs = bd.ConsultaBD_DataTableReader(sSQL)
        Do While rs.Read
            TotalOperaciones = TotalOperaciones + 1
            queryRenglones = "select * from lineatickets where lineatickets.NumFra='" & rs.Item("NumFra") & "' and Unidades >0"
            If tiendaSel <> "" Then
                queryRenglones = queryRenglones & " and lineatickets.Tpv='" & tiendaFiltro & "'"
            End If
            rs1 = bd.ConsultaBD_DataTableReader(queryRenglones)

            Do While rs1.Read
                renglon = tablaListado.NewRow
                renglon("Tpv") = rs.Item("tpv")
                renglon("Cliente") = rs.Item("Subfamilia")
                renglon("NombreCliente") = rs.Item("Subfamilia")
                renglon("CodCli") = rs.Item("Codcli")
                renglon("Articulo") = rs1.Item("Item")
                renglon("ImporteLinea") = rs1.Item("Importe")
                renglon(9) = rs1.Item("Unidades")
                renglon("Precio") = rs1.Item("Oferta")
                renglon("FechaVenta") = rs.Item("FechaTicket")
                renglon("Tipo") = rs.Item("TipoVenta")

                If impuestoincluido Then
                    renglon(1) = rs1("bases") - (rs1("IVA") + rs1("Equivalencia"))
                    renglon(2) = (rs1("IVA")) + (rs1("Equivalencia"))
                    renglon(16) = rs1("bases")
                Else
                    renglon(1) = rs1("bases")
                    renglon(2) = (rs1("IVA")) + (rs1("Equivalencia"))
                    renglon(16) = rs1("bases") + ((rs1("IVA")) + (rs1("Equivalencia")))
                End If
                If rs1.Item("Entregado") = "0" Then
                    TotalBase = TotalBase + rs1("bases")
                    TotalEfectivo = TotalEfectivo + (1 * rs1.Item("Importe"))
                End If
                renglon(19) = "0"
                ' Rows from this pass are labelled "Factura" when FacturasPeruChile is set and
                ' "Cobro Manual" otherwise.
                renglon(20) = IIf(FacturasPeruChile, "Factura", "Cobro Manual")
                If rs1.Item("Entregado") = "1" Then
                    renglon(9) = "*" & rs1.Item("Unidades")
                End If
                If rs.Item("TipoVenta") = 4 Then
                    renglon(9) = "R" & rs1.Item("Unidades")
                End If
                tablaListado.Rows.Add(renglon)
            Loop
        Loop

        '/////////////////////////////LINEAS COMPLETO////////////////////////////////////////////
        If List_Completo = True Then
            ' Runs only when List_Completo is True. Grouping also by nlinea, desc_impo and
            ' coddependiente means one ticket can give several header rows, and each of them
            ' re-reads all of the ticket's lines. Producto is a constant 0 column.
            sSQL = "SELECT Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Econta_pase.Cliente, Ticket_Clientes.Codcli, lineatickets.Fechaticket, lineatickets.NumFra,sum(cantidad) as contador,nlinea, desc_impo,MonedaBase * Sum(lineatickets.Oferta * lineatickets.Unidades) AS bases, Sum([Oferta]*[Unidades]*([IVA]/100)*[monedaBase]) AS IVA,Sum([Oferta]*[Unidades]*([Recargo]/100)*[monedabase]) AS Equivalencia,coddependiente, 0 as Producto FROM (ticket_Clientes join lineatickets on ticket_clientes.numfra = lineatickets.numfra and ticket_clientes.fechaline = lineatickets.fechaline and ticket_clientes.fechaTicket = lineatickets.fechaTicket) inner Join econta_pase On (ticket_clientes.coddiv=econta_pase.coddiv and ticket_clientes.codcli = econta_pase.codcli) where (lineatickets.FechaTicket>=#" & Format(Desde, formatoFecha) & "# And lineatickets.FechaTicket<=#" & Format(Hasta, formatoFecha) & "#)"
            If tiendaSel <> "" Then
                sSQL = sSQL & " and ticket_clientes.tpv='" & tiendaFiltro & "' And lineatickets.Tpv='" & tiendaFiltro & "' and ticket_clientes.fechaline = lineatickets.fechaline and ticket_clientes.fechaTicket = lineatickets.fechaTicket and econta_pase.Tpv='" & tiendaFiltro & "'"
            End If
            sSQL = sSQL & " GROUP BY Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Ticket_Clientes.Codcli, LineaTickets.FechaTicket, LineaTickets.NumFra,nlinea, desc_impo,coddependiente ORDER BY Ticket_Clientes.tpv"
            rs = bd.ConsultaBD_DataTableReader(sSQL)
            Do While rs.Read
                TotalOperaciones = TotalOperaciones + 1
                queryRenglones = "select * from lineatickets where lineatickets.NumFra='" & rs.Item("NumFra") & "' and Unidades >0"
                If tiendaSel <> "" Then
                    queryRenglones = queryRenglones & " and lineatickets.Tpv='" & tiendaFiltro & "'"
                End If
                rs1 = bd.ConsultaBD_DataTableReader(queryRenglones)

                Do While rs1.Read
                    renglon = tablaListado.NewRow
                    renglon("Tpv") = rs.Item("tpv")
                    renglon("Cliente") = rs.Item("Subfamilia")
                    renglon("NombreCliente") = rs.Item("Subfamilia")
                    renglon("CodCli") = rs.Item("Codcli")
                    renglon("Articulo") = rs1.Item("Item")
                    renglon("ImporteLinea") = rs1.Item("Importe")
                    renglon(9) = rs1.Item("Unidades")
                    renglon("Precio") = rs1.Item("Oferta")
                    renglon("FechaVenta") = rs.Item("FechaTicket")
                    renglon("Tipo") = rs.Item("TipoVenta")
                    If impuestoincluido Then
                        renglon(1) = rs1("bases") - (rs1("IVA") + rs1("Equivalencia"))
                        renglon(2) = (rs1("IVA")) + (rs1("Equivalencia"))
                        renglon(16) = rs1("bases")
                    Else
                        renglon(1) = rs1("bases")
                        renglon(2) = (rs1("IVA")) + (rs1("Equivalencia"))
                        renglon(16) = rs1("bases") + ((rs1("IVA")) + (rs1("Equivalencia")))
                    End If
                    ' Unlike the first two passes, every line here adds to TotalBase and
                    ' TotalEfectivo, regardless of Entregado.
                    TotalBase = TotalBase + rs1("bases")
                    TotalEfectivo = TotalEfectivo + (1 * rs1.Item("Importe"))
                    If rs1.Item("Entregado") = "1" Then
                        renglon(9) = "*" & rs1.Item("Unidades")
                    End If
                    If rs.Item("TipoVenta") = 4 Then
                        renglon(9) = "R" & rs1.Item("Unidades")
                    End If
                    renglon(19) = "0"
                    ' Rows from the complete-lines pass are labelled "Cobro".
                    renglon(20) = "Cobro"
                    tablaListado.Rows.Add(renglon)
                Loop
            Loop
        End If

        '/////////////////////////////COBROS////////////////////////////////////////////
        sSQL = "SELECT lineatickets.Fechaticket,idart, lineatickets.item, sum(lineatickets.unidades) AS contador, sum(lineatickets.unidades*(oferta+0.0001)/monedaBase) AS total from lineatickets WHERE (FechaTicket>=#" & Format(Desde, formatoFecha) & "# And FechaTicket<=#" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sSQL = sSQL & " and lineatickets.Tpv='" & tiendaFiltro & "'"
        End If
        rs = bd.ConsultaBD_DataTableReader(sSQL)
        If rs.Read Then
            TotalVales = IIf(IsDBNull(rs.Item("total")), 0, rs.Item("total"))
        End If

        '//////////////////////////////////////////DEVOLUCIONES//////////////////////////////////////////////
        sSQL = "SELECT Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Econta_pase.Cliente, Ticket_Clientes.Codcli, lineatickets.Fechaticket, lineatickets.NumFra,sum(cantidad) as contador, MonedaBase * Sum(lineatickets.Oferta * lineatickets.Unidades) AS bases, Sum([Oferta]*[Unidades]*([IVA]/100)*[monedaBase]) AS IVA,Sum([Oferta]*[Unidades]*([Recargo]/100)*[monedabase]) AS Equivalencia FROM (ticket_Clientes join lineatickets on ticket_clientes.numfra = lineatickets.numfra and lineatickets.codcli = ticket_clientes.codcli and lineatickets.fechaline = ticket_clientes.fechaline) inner Join econta_pase On (ticket_clientes.coddiv=econta_pase.coddiv and ticket_clientes.codcli = econta_pase.codcli) where (FechaCaja >=#" & Format(Desde, formatoFecha) & "# And lineatickets.FechaTicket<=#" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sSQL = sSQL & " and ticket_clientes.tpv='" & tiendaFiltro & "' And lineatickets.Tpv='" & tiendaFiltro & "' and ticket_clientes.fechaline = lineatickets.fechaline and ticket_clientes.fechaTicket = lineatickets.fechaTicket and econta_pase.Tpv='" & tiendaFiltro & "'"
        End If
        sSQL = sSQL & " GROUP BY Ticket_Clientes.tpv, Ticket_Clientes.CodDiv, Ticket_Clientes.Codcli, LineaTickets.FechaTicket, LineaTickets.NumFra,nlinea, desc_impo,coddependiente ORDER BY Ticket_Clientes.tpv"
        rs = bd.ConsultaBD_DataTableReader(sSQL)
        Do While rs.Read
            queryRenglones = "select * from lineatickets where lineatickets.NumFra='" & rs.Item("NumFra") & "' and Unidades >0"
            If tiendaSel <> "" Then
                queryRenglones = queryRenglones & " and lineatickets.Tpv='" & tiendaFiltro & "'"
            End If
            rs1 = bd.ConsultaBD_DataTableReader(queryRenglones)

            Do While rs1.Read
                renglon = tablaListado.NewRow
                renglon("Tpv") = rs.Item("tpv")
                renglon("Cliente") = rs.Item("Subfamilia")
                ' Unlike the other passes, the customer name is suffixed with the division code,
                ' e.g. "Name - 3".
                renglon("NombreCliente") = rs.Item("Subfamilia") & " - " & rs.Item("CodDiv")
                renglon("CodCli") = rs.Item("Codcli")
                renglon("Articulo") = rs1.Item("Item")
                ' Amount and units are sign-flipped. Three units show as "-3", and with taxes
                ' included, bases 121 and IVA 21 give -100/-21/-121.
                renglon("ImporteLinea") = -rs1.Item("Importe")
                renglon(9) = "-" & rs1.Item("Unidades")
                renglon("Precio") = rs1.Item("Oferta")
                renglon("FechaVenta") = rs.Item("FechaTicket")
                renglon("Tipo") = rs.Item("TipoVenta")

                If impuestoincluido Then
                    renglon(1) = -(rs1("bases") - (rs1("IVA") + rs1("Equivalencia")))
                    renglon(2) = -((rs1("IVA")) + (rs1("Equivalencia")))
                    renglon(16) = -rs1("bases")
                Else
                    renglon(1) = -rs1("bases")
                    renglon(2) = -((rs1("IVA")) + (rs1("Equivalencia")))
                    renglon(16) = -(rs1("bases") + ((rs1("IVA")) + (rs1("Equivalencia"))))
                End If
                ' Every returned line is subtracted from both totals, whatever its Entregado
                ' value.
                TotalBase = TotalBase - rs1("bases")
                TotalEfectivo = TotalEfectivo - (1 * rs1.Item("Importe"))
                renglon(19) = "0"
                renglon(20) = "RTV"
                tablaListado.Rows.Add(renglon)
            Loop
        Loop

        ' The till total comes from ListadoVentas in the main database over the same date range
        ' and store.
        sSQL = "SELECT SUM(Total) AS total FROM ListadoVentas WHERE (FechaCaja>=#" & Format(Desde, formatoFecha) & "# And FechaTicket<=#" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sSQL = sSQL & " and tpv='" & tiendaFiltro & "'"
        End If
        rs = bd.ConsultaBD_DataTableReader(sSQL)
        If rs.Read Then
            TotalCaja = IIf(IsDBNull(rs.Item("total")), 0, rs.Item("total"))
        End If

        ' Like TotalTarjeta, the Z total is read only when Desde equals Hasta, matching FechaCaja
        ' to that single day.
        If Desde = Hasta Then
            sSQL = "SELECT SUM(Total) AS total FROM ListadoZ WHERE (FechaCaja=#" & Format(Desde, formatoFecha) & "#)"
            If tiendaSel <> "" Then
                sSQL = sSQL & " and tpv='" & tiendaFiltro & "'"
            End If
            rs = bd.ConsultaBD_DataTableReader(sSQL)

            If rs.Read Then
                TotalZ = IIf(IsDBNull(rs.Item("total")), 0, rs.Item("total"))

            End If
        End If

        ' A single Update inserts the rows accumulated by every pass. It has to run before
        ' tablaListado is reset below.
        dataAdapterVentas.Update(tablaListado)

        ' Each UPDATE has no WHERE clause, so it sets the column on every current_account row.
        ' Replace turns a decimal comma into a point so the literal parses, e.g. 1234,5 becomes
        ' 1234.5 under a comma-decimal culture.
        bdInformes.GrabacionBD("Update current_account SET base_liquidable = " & Replace(TotalBase, ",", ".", 1, -1, CompareMethod.Binary))
        Resultat = bdInformes.GrabacionBD("Update current_account SET importe_impuesto = " & Replace(TotalEfectivo, ",", ".", 1, -1, CompareMethod.Binary))
        Resultat = bdInformes.GrabacionBD("Update current_account SET importe_after_taxes = " & Replace(TotalTarjeta, ",", ".", 1, -1, CompareMethod.Binary))
        ' TotalOperaciones is an integer count, so this Replace leaves it unchanged.
        bdInformes.GrabacionBD("Update current_account SET entity_invoice_id = " & Replace(TotalOperaciones, ",", ".", 1, -1, CompareMethod.Binary))
        Resultat = bdInformes.GrabacionBD("Update current_account SET bank_account_id = " & Replace(TotalCaja, ",", ".", 1, -1, CompareMethod.Binary))
        Resultat = bdInformes.GrabacionBD("Update current_account SET payment_mode_id = " & Replace(TotalVales, ",", ".", 1, -1, CompareMethod.Binary))
        ' The insert runs after the total updates, so the new row does not receive those totals.
        ' The later Tpv and ReportType updates do reach it. The dates are written with the
        ' culture-dependent ToShortDateString.
        Resultat = bdInformes.GrabacionBD("INSERT INTO current_account (subject,reference_invoice_ref,date_invoice_general_new,tipo_pago_id) VALUES ('" & Replace(Emp_Nombre, "'", "''") & "','" & espacio & "','" & Desde.ToShortDateString & "','" & Hasta.ToShortDateString & "#)")

        ' In migration mode, every current_account row is stamped with the escaped store filter,
        ' which can be an empty string.
        If migracion Then
            Resultat = bdInformes.GrabacionBD("update current_account set Tpv ='" & tiendaFiltro & "'")
        End If

        ' This runs after the insert so the marker reaches every row, including the new one.
        Resultado = bdInformes.GrabacionBD("update current_account set ReportType='ListadoVentasSpa'") 'con este campo comprobaremos si el informe se ha calculado o no

        '//////////////////////////////////////////////////////////////////////////////////////////////////////

        tablaListado.Reset()
        ' Reset clears both the rows and the schema. The new Fill loads the columns of
        ' ListadoVentasSpaDetalle, and the new builder generates that table's insert command.
        dataAdapterVentas = New OleDbDataAdapter("Select * from ListadoVentasSpaDetalle", conexionInformes)
        myCommandBuilder = New OleDbCommandBuilder(dataAdapterVentas)
        dataAdapterVentas.InsertCommand = myCommandBuilder.GetInsertCommand(True)
        Dim Resultado_pagos As Integer = dataAdapterVentas.Fill(tablaListado)

        ' Each ListadoDetalleVentas row in the range becomes one detail row. Subtitulo1 to
        ' Subtitulo4 are copied into positional columns 0, 1, 9 and 13.
        sSQL = "SELECT * FROM ListadoDetalleVentas WHERE (ListadoDetalleVentas.FechaTicket>=#" & Format(Desde, formatoFecha) & "# And FechaTicket<=#" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sSQL = sSQL & " and Tpv='" & tiendaFiltro & "'"
        End If
        rs = bd.ConsultaBD_DataTableReader(sSQL)
        Do While rs.Read
            renglon = tablaListado.NewRow
            renglon(0) = rs.Item("Subtitulo1")
            renglon(1) = rs.Item("Subtitulo2")
            renglon(9) = rs.Item("Subtitulo3")
            renglon(13) = rs.Item("Subtitulo4")
            tablaListado.Rows.Add(renglon)
        Loop

        ' Inserts the copied detail rows into ListadoVentasSpaDetalle.
        dataAdapterVentas.Update(tablaListado)


        ' Headings are translated through Principal.traducirTexto and escaped with TextoSql for
        ' any language other than "Ingles". Like the updates above, they carry no WHERE clause, so
        ' they apply to every row.
        If idiomaTrad <> "Ingles" Then
            Resultat = bdInformes.GrabacionBD("update ListadoVentasSpa set subtitulo1='" & TextoSql(Principal.traducirTexto(bd, "Fecha")) & "'")
            bdInformes.GrabacionBD("update ListadoVentasSpa set subtitulo2='" & TextoSql(Principal.traducirTexto(bd, "Subfamilia")) & "'")
            Resultat = bdInformes.GrabacionBD("update ListadoVentasSpa set subtitulo3='" & TextoSql(Principal.traducirTexto(bd, "Competición")) & "'")
            bdInformes.GrabacionBD("update ListadoVentasSpa set subtitulo4='" & TextoSql(Principal.traducirTexto(bd, "Productos")) & "'")
            ' These run after the first Subtitulo2–4 updates, so Hora, Producto and Cant are the
            ' values that stay in ListadoVentasSpa.
            bdInformes.GrabacionBD("UPDATE ListadoVentasSpa SET Subtitulo2 ='" & TextoSql(Principal.traducirTexto(bd, "Hora")) & "'")
            bdInformes.GrabacionBD("UPDATE ListadoVentasSpa SET Subtitulo3 ='" & TextoSql(Principal.traducirTexto(bd, "Producto")) & "'")
            bdInformes.GrabacionBD("UPDATE ListadoVentasSpa SET Subtitulo4 ='" & TextoSql(Principal.traducirTexto(bd, "Cant")) & "'")

            bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo1 ='" & TextoSql(Principal.traducirTexto(bd, "Factura")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo2 ='" & TextoSql(Principal.traducirTexto(bd, "Fecha")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo3 ='" & TextoSql(Principal.traducirTexto(bd, "HLf.")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo4 ='" & TextoSql(Principal.traducirTexto(bd, "Art. Ensamblados")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo5 ='" & TextoSql(Principal.traducirTexto(bd, "Ud.")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo6 ='" & TextoSql(Principal.traducirTexto(bd, "Id")) & "'")
            bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo7 ='" & TextoSql(Principal.traducirTexto(bd, "Art.")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo8 ='" & TextoSql(Principal.traducirTexto(bd, "Hora")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo9 ='" & TextoSql(Principal.traducirTexto(bd, "Base")) & "'")
            bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo10 ='" & TextoSql(Principal.traducirTexto(bd, "Impuestos")) & "'")
            Resultat = bdInformes.GrabacionBD("UPDATE ListadoVentasSpaDetalle SET Subtitulo11 ='" & TextoSql(Principal.traducirTexto(bd, "Total")) & "'")
            ' The range headings join the translated label with the short date of each bound, e.g.
            ' the "Fecha Desde:" text followed by a space and the date.
            bdInformes.GrabacionBD("update ListadoVentasSpaDetalle set Subtitulo12='" & TextoSql(Principal.traducirTexto(bd, "Fecha Desde:")) & " " & Desde.ToShortDateString & "'")
            Resultat = bdInformes.GrabacionBD("update ListadoVentasSpaDetalle set Subtitulo13='" & TextoSql(Principal.traducirTexto(bd, "Hasta:")) & " " & Hasta.ToShortDateString & "'")
            Resultat = bdInformes.GrabacionBD("update ListadoVentasSpaDetalle set Totales='" & TextoSql(Principal.traducirTexto(bd, "Totales")) & "'")
        End If

    End Sub

End Class
