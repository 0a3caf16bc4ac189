' Rebuilds the report table ListVentasUnProducto with the lines that sold or returned one article
' (codProducto) between Desde and Hasta, then writes totals and labels as name/value rows of
' configuracion in the report database. The method first empties the table and loads its empty
' schema into a DataTable through an OleDb adapter. It then appends rows from up to four reads of
' the sales database: in-system tickets by invoice date, in-system tickets by ticket date,
' out-of-system tickets when List_Completo is set, and delivery-note lines. The running sums k,
' SumaCoste and totalVenta grow across those reads. A single Update call then inserts all the
' rows, and only after that are the totals written to configuracion.
Partial Public Class Listados_Ventas

#Region "Consultas Creacion Tablas"
    ''' <summary>
    ''' Desde, Hasta, codProducto, tiendaSel and the flags read below must be set beforehand.
    ''' tiendaSel and codProducto are concatenated straight into the SQL text. So tiendaSel must be
    ''' empty or a value Access accepts after tickets.tienda=, and codProducto a value it accepts
    ''' after Articulos.id=.
    ''' </summary>
    Private Sub CrearListadoVentasUnProducto()
        Dim Condicion As String = ""
        Dim dtrG, dtrTotales As DataTableReader
        ' Sum of in-system sales on the single day when Desde equals Hasta. It stays 0 for a range
        ' and is saved as the 'Anterior' setting.
        Dim anterior As Double = 0
        ' Number of distinct tickets that hold at least one negative line, added up over the
        ' discount queries. Each query's count is summed as it comes, so a ticket found by both
        ' the invoice-date and the ticket-date query counts once in each.
        Dim contadorTickets As Long = 0
        ' Running sum of line pvp over the rows added to the table. Ticket lines add it, and
        ' delivery-note lines add or subtract it by series. Saved as 'Periodo_Ventas6'.
        Dim k As Double = 0
        Dim l As Double = 0
        Dim m As Double = 0
        Dim n As Double = 0
        ' Running cost of the listed lines: each line's unit cost multiplied by its pvp.
        ' Delivery-note lines subtract their share.
        Dim SumaCoste As Double = 0
        Dim p As Double = 0
        Dim q As Double = 0
        ' Sale total saved as 'TotalmovimientosFinal'. It grows with the two in-system ticket
        ' reads and changes with delivery notes, but the out-of-system (credit) read leaves it
        ' untouched.
        Dim totalVenta As Double = 0
        ' Empties the report table first. The Fill below then returns its columns with no rows,
        ' and every row saved at the end comes from this run.
        bdInformes.GrabacionBD("DELETE FROM ListVentasUnProducto")
        Dim Tabla As New DataTable
        ' The same adapter on the report connection reads the schema and, through the command
        ' builder, writes the rows back. GetInsertCommand(True) names its parameters after the
        ' columns.
        Dim Adaptador As New Data.OleDb.OleDbDataAdapter("SELECT * FROM ListVentasUnProducto", conexionInformes)
        Dim Constructor As New Data.OleDb.OleDbCommandBuilder(Adaptador)
        Adaptador.InsertCommand = Constructor.GetInsertCommand(True)
        ' Fill gives Tabla the column names and types used by every registro(...) assignment
        ' below. With the table just emptied it loads no rows, so the later Update sees only Added
        ' rows and issues inserts.
        Dim RegistrosAfectados = Adaptador.Fill(Tabla)

        ' DateTime.Compare is exact to the tick. So this runs only when both bounds carry the same
        ' date and time, as in a single-day listing.
        If DateTime.Compare(Desde, Hasta) = 0 Then

            ' Sums every in-system line whose invoice date equals Desde, for all articles in the
            ' join rather than only codProducto.
            Condicion = "SELECT SUM(LineasTicket.pvp)AS anterior FROM Tickets INNER JOIN LineasTicket ON Tickets.id = LineasTicket.idticket INNER JOIN Articulos ON LineasTicket.idarticulo = Articulos.Id WHERE (NoSistema Is Null) AND (Tickets.factura='" & Format(Desde, formatoFecha) & "')" & tiendaSel & ""
            dtrG = bd.ConsultaBD_DataTableReader(Condicion)
            If dtrG.Read Then
                ' An empty day yields a NULL sum, which is read as 0.
                anterior = IIf(IsDBNull(dtrG("anterior")), 0, dtrG("anterior"))
            End If
        End If
        '*************Descuentos Facturas*************************** 
        Condicion = "SELECT SUM(LineasTicket.pvp) As debe,COUNT(Distinct Tickets.id) as contador FROM Tickets INNER JOIN LineasTicket ON Tickets.Id = LineasTicket.IdTicket WHERE (NoSistema IS NULL) AND (Tickets.factura >= #" & Format(Desde, formatoFecha) & "# AND Tickets.factura <= #" & Format(Hasta, formatoFecha) & "#) AND (LineasTicket.PVP<0)"
        ' The store filter is appended only when a store is chosen, so an empty tiendaSel covers
        ' all stores; the same rule holds for each query below.
        If tiendaSel <> "" Then
            Condicion = Condicion & " and tickets.tienda=" & tiendaSel & ""
        End If
        ' Only the 'contador' column of this result is read. It adds the number of distinct
        ' in-system tickets that have a negative line and an invoice date in the range.
        dtrG = bd.ConsultaBD_DataTableReader(Condicion)
        If dtrG.Read Then
            ' A NULL count adds 0.
            contadorTickets += IIf(IsDBNull(dtrG("contador")), 0, dtrG("contador"))
        End If
        dtrG.Close()
        '*************Descuentos Tickets*************************** 
        Condicion = "SELECT SUM(LineasTicket.pvp) As debe,COUNT(Distinct Tickets.id) as contador FROM Tickets INNER JOIN LineasTicket ON Tickets.Id = LineasTicket.IdTicket WHERE (NoSistema IS NULL) AND (Tickets.ticket >= #" & Format(Desde, formatoFecha) & "# AND Tickets.ticket <= #" & Format(Hasta, formatoFecha) & "#) AND (LineasTicket.PVP<0)"
        If tiendaSel <> "" Then
            Condicion = Condicion & " and tickets.tienda=" & tiendaSel & ""
        End If
        ' Same count, but matched on ticket date instead of invoice date, and added to the same
        ' running total.
        dtrG = bd.ConsultaBD_DataTableReader(Condicion)
        If dtrG.Read Then
            contadorTickets += IIf(IsDBNull(dtrG("contador")), 0, dtrG("contador"))
        End If
        dtrG.Close()
        'Buscar Ventas debe*********************************************** 
        If List_Completo Then
            Condicion = "SELECT SUM(LineasTicket.pvp) As debe,COUNT(Distinct Tickets.id) as contador FROM Tickets INNER JOIN LineasTicket ON Tickets.Id = LineasTicket.IdTicket WHERE (NoSistema IS NOT NULL) AND (Tickets.Ticket >= #" & Format(Desde, formatoFecha) & "# AND Tickets.Ticket <= #" & Format(Hasta, formatoFecha) & "#) AND (LineasTicket.PVP<0)"
            If tiendaSel <> "" Then
                Condicion = Condicion & " and tickets.tienda=" & tiendaSel & ""
            End If
            dtrG = bd.ConsultaBD_DataTableReader(Condicion)
            If dtrG.Read Then
                contadorTickets += IIf(IsDBNull(dtrG("contador")), 0, dtrG("contador"))
            End If
            dtrG.Close()
        End If
        '******************************************************************************
        Condicion = "SELECT Tickets.factura, Tickets.Ticket, Format(Tickets.Ticket, 'dd/MM/yy HH:nn:ss') AS Fecha, Tickets.Id AS IdTicket,  (LineasTicket.Pvp-LineasTicket.ivau+LineasTicket.dtou) AS suma, Tickets.Efectivo, Tickets.Tarjeta2, Articulos.Nombre, Articulos.Id AS idArticulo, LineasTicket.pvp, Tickets.nombre  As cliente,Tickets.IdTrabajador,Tickets.ImporteEntregado2, Tickets.Tarjeta, Tickets.ImporteEntregado3, Tickets.Tarjeta3, Tickets.ImporteEntregado4, Tickets.Tarjeta FROM Tickets INNER JOIN LineasTicket ON Tickets.Id = LineasTicket.IdTicket INNER JOIN Articulos ON LineasTicket.IdArticulo = Articulos.Id WHERE (NoSistema IS NULL) AND (Tickets.factura >= #" & Format(Desde, formatoFecha) & "# AND Tickets.factura <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            Condicion = Condicion & " and (tickets.tienda=" & tiendaSel & " or tickets.tienda=" & tiendaSel & " or tickets.tienda=" & tiendaSel & ")"
        End If
        ' Closes the bracket opened before the date test. The store OR chain therefore sits inside
        ' it, and the hosteleria and article conditions apply to the whole.
        Condicion &= ") and articulos.hosteleria=false"
        Condicion = Condicion & " and Articulos.id=" & codProducto
        ' Sorting by ticket id keeps all lines of one ticket together in the saved table.
        Condicion &= " ORDER BY Tickets.Id, Tickets.Ticket, Tickets.factura"
        dtrG = bd.ConsultaBD_DataTableReader(Condicion)
        While dtrG.Read
            Dim registro As DataRow = Tabla.NewRow
            ' 'Factura' takes the ticket date-time, while 'Fecha' and 'NombreTienda' both take the
            ' invoice date.
            registro("Factura") = dtrG("Ticket")
            registro("Fecha") = dtrG("Factura")
            registro("NombreTienda") = dtrG("Factura")
            ' With either dual-numbering option, the label marks the row as coming from the
            ' invoice-date read. The ticket-date read below uses (BOLETA) or (TICKET) instead.
            If FacturasPeruChile Or Doblenumeracion Then
                registro("NombreTienda") &= " (FACTURA)"
            End If
            registro("Producto") = dtrG("Nombre")
            registro("Id") = dtrG("IdTicket")
            registro("CodArticulo") = dtrG("idArticulo")
            ' Contains("HOSTELERO") already matches "HOSTELERO BASICO". So this holds for any
            ' program type containing HOSTELERO, RESTAURANTE or CAFETERIA.
            If tipo_Programa.Contains("HOSTELERO") Or tipo_Programa.Contains("HOSTELERO BASICO") Or tipo_Programa.Contains("RESTAURANTE") Or tipo_Programa.Contains("CAFETERIA") Then
                registro("NombreTarifa") = dtrG("ImporteEntregado2")
            End If
            registro("EntradaBruto") = dtrG("Pvp")
            registro("nombreTarifa") = dtrG("importeEntregado2")
            registro("cliente") = dtrG("cliente")
            registro("Trabajador") = dtrG("IdTrabajador")
            Dim importedt As Double = 0
            ' A NULL Tarjeta3 leaves importedt at 0, so the 'Divide' test below fails for it.
            If Not IsDBNull(dtrG("Tarjeta3")) Then
                importedt = dtrG("Tarjeta3")
            End If
            ' A positive Tarjeta3 together with an ImporteEntregado4 of 0 or more replaces the
            ' worker id with the text 'Divide'.
            If importedt > 0 And (dtrG("ImporteEntregado4") > -1) Then
                registro("Trabajador") = "Divide"
            End If
            ' ImporteEntregado4 is stored in the 'IdTrabajador' column. A value of 4 also changes
            ' the tariff label further down.
            registro("IdTrabajador") = dtrG("ImporteEntregado4")
            registro("SalidaBruto") = dtrG("Pvp")
            registro("Bruto") = dtrG("Efectivo")
            ' The query's suma is pvp minus unit tax plus unit discount, and Tarjeta2 is added to
            ' it to give the tax shown. With tax included, pvp 121 and suma+Tarjeta2 of 21 give
            ' base 100, tax 21 and amount 121. Without it, pvp 100 and 21 give base 100, tax 21
            ' and amount 121.
            If impuestoincluido Then
                registro("baseimp") = (dtrG("pvp") - (dtrG("suma") + dtrG("Tarjeta2")))
                registro("IvaReal") = dtrG("suma") + dtrG("Tarjeta2")
                registro("importebase") = dtrG("pvp")
            Else
                registro("baseimp") = dtrG("pvp")
                registro("IvaReal") = dtrG("suma") + dtrG("Tarjeta2")
                registro("importebase") = dtrG("pvp") + (dtrG("suma") + dtrG("Tarjeta2"))
            End If
            ' Adds pvp to k whatever its sign, so negative discount lines reduce it.
            k += dtrG("pvp")
            If tipo_Programa.Contains("HOSTELERO") Or tipo_Programa.Contains("HOSTELERO BASICO") Or tipo_Programa.Contains("RESTAURANTE") Or tipo_Programa.Contains("CAFETERIA") Then
                ' The unit cost comes from Principal.obtenerCosteProdxCodigo_textil for the
                ' article and the tariff named in ImporteEntregado2, falling back to "PVP" when
                ' that is NULL. It is then multiplied by the line pvp.
                SumaCoste += Principal.obtenerCosteProdxCodigo_textil(bd, dtrG("idArticulo"), IIf(IsDBNull(dtrG("ImporteEntregado2")), "PVP", dtrG("ImporteEntregado2"))) * dtrG("Pvp")
            Else
                ' Other program types take the cost from the ticket's Tarjeta column, read as 0
                ' when NULL, times pvp.
                SumaCoste += (IIf(IsDBNull(dtrG("Tarjeta")), 0, dtrG("Tarjeta")) * dtrG("Pvp"))
            End If
            ' AlbNum and AlbSerie label the row's origin: ticket sale here, then credit sale and
            ' credit note in the later reads.
            registro("AlbNum") = "PRODUCTO NORMAL"
            registro("AlbSerie") = "(VENTA)"
            ' An ImporteEntregado4 of 4 puts the '(VALE) ' prefix before the tariff label.
            If dtrG("ImporteEntregado4") = 4 Then
                registro("nombreTarifa") = "(VALE) " & dtrG("importeEntregado2")
            End If
            totalVenta += dtrG("Pvp")
            ' Rows are only added to Tabla here. Nothing reaches the report database until Update
            ' runs after all reads.
            Tabla.Rows.Add(registro)
        End While
        dtrG.Close()

        ' Second detail read, with the same columns and filters, but the range is tested on the
        ' ticket date instead of the invoice date. A line whose invoice date and ticket date both
        ' fall in the range is read by both queries and appears twice in the table.
        Condicion = "SELECT Tickets.factura, Format(Tickets.Ticket, 'dd/MM/yy HH:nn:ss') AS Fecha, Tickets.Ticket, Tickets.Id AS IdTicket,  (LineasTicket.Pvp-LineasTicket.ivau+LineasTicket.dtoU) AS suma, Tickets.Efectivo, Tickets.Tarjeta2, Articulos.Nombre, Articulos.Id AS idArticulo, LineasTicket.pvp, Tickets.Nombre As cliente,Tickets.IdTrabajador,Tickets.ImporteEntregado2, Tickets.Tarjeta, Tickets.ImporteEntregado3, Tickets.Tarjeta3, Tickets.ImporteEntregado4, Tickets.Tarjeta FROM Tickets INNER JOIN LineasTicket On Tickets.Id = LineasTicket.IdTicket INNER JOIN Articulos ON LineasTicket.IdArticulo = Articulos.Id WHERE (NoSistema IS NULL) AND (Tickets.Ticket >= #" & Format(Desde, formatoFecha) & "# AND Tickets.Ticket <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            Condicion = Condicion & " and (tickets.tienda=" & tiendaSel & " or tickets.tienda=" & tiendaSel & " or tickets.tienda=" & tiendaSel & ")"
        End If
        Condicion &= ") and articulos.hosteleria=false"
        Condicion = Condicion & " and Articulos.id=" & codProducto
        Condicion &= " ORDER BY Tickets.Id, Tickets.Ticket, Tickets.Factura"
        dtrG = bd.ConsultaBD_DataTableReader(Condicion)
        While dtrG.Read
            Dim registro As DataRow = Tabla.NewRow
            registro("Factura") = dtrG("Ticket")
            registro("Fecha") = dtrG("Factura")
            registro("NombreTienda") = dtrG("Factura")
            If FacturasPeruChile Or Doblenumeracion Then
                ' IIf evaluates both strings and keeps one: (BOLETA) under FacturasPeruChile,
                ' otherwise (TICKET) when only Doblenumeracion is set.
                registro("NombreTienda") &= IIf(FacturasPeruChile, " (BOLETA)", " (TICKET)")
            End If
            registro("Producto") = dtrG("Nombre")
            registro("Id") = dtrG("IdTicket")
            registro("CodArticulo") = dtrG("idArticulo")
            If tipo_Programa.Contains("HOSTELERO") Or tipo_Programa.Contains("HOSTELERO BASICO") Or tipo_Programa.Contains("RESTAURANTE") Or tipo_Programa.Contains("CAFETERIA") Then
                registro("NombreTarifa") = dtrG("ImporteEntregado2")
            End If
            registro("EntradaBruto") = dtrG("Pvp")
            registro("nombreTarifa") = dtrG("importeEntregado2")
            registro("cliente") = dtrG("cliente")
            registro("Trabajador") = dtrG("IdTrabajador")
            Dim importedt As Double = 0
            If Not IsDBNull(dtrG("Tarjeta3")) Then
                importedt = dtrG("Tarjeta3")
            End If
            If importedt > 0 And (dtrG("ImporteEntregado4") > -1) Then
                registro("Trabajador") = "Divide"
            End If
            registro("IdTrabajador") = dtrG("ImporteEntregado4")
            registro("SalidaBruto") = dtrG("Pvp")
            registro("Bruto") = dtrG("Efectivo")
            If impuestoincluido Then
                registro("baseimp") = (dtrG("pvp") - (dtrG("suma") + dtrG("Tarjeta2")))
                registro("IvaReal") = dtrG("suma") + dtrG("Tarjeta2")
                registro("importebase") = dtrG("pvp")
            Else
                registro("baseimp") = dtrG("pvp")
                registro("IvaReal") = dtrG("suma") + dtrG("Tarjeta2")
                registro("importebase") = dtrG("pvp") + (dtrG("suma") + dtrG("Tarjeta2"))
            End If
            ' Same sums as the invoice-date loop, so both reads feed k, SumaCoste and totalVenta.
            k += dtrG("pvp")
            If tipo_Programa.Contains("HOSTELERO") Or tipo_Programa.Contains("HOSTELERO BASICO") Or tipo_Programa.Contains("RESTAURANTE") Or tipo_Programa.Contains("CAFETERIA") Then
                SumaCoste += Principal.obtenerCosteProdxCodigo_textil(bd, dtrG("idArticulo"), IIf(IsDBNull(dtrG("ImporteEntregado2")), "PVP", dtrG("ImporteEntregado2"))) * dtrG("Pvp")
            Else
                SumaCoste += (IIf(IsDBNull(dtrG("Tarjeta")), 0, dtrG("Tarjeta")) * dtrG("Pvp"))
            End If
            registro("AlbNum") = "PRODUCTO NORMAL"
            registro("AlbSerie") = "(VENTA)"
            If dtrG("ImporteEntregado4") = 4 Then
                registro("nombreTarifa") = "(VALE) " & dtrG("importeEntregado2")
            End If
            totalVenta += dtrG("Pvp")
            Tabla.Rows.Add(registro)
        End While
        dtrG.Close()
        ' Credit rows are added only for a complete listing, matching the discount count taken for
        ' them above under the same flag.
        If List_Completo Then

            'Buscar Ventas a Crédito
            ' Credit sales are the tickets kept out of the system (NoSistema set); the queries above read the others.
            Condicion = "SELECT Tickets.factura, Format(Tickets.Ticket, 'dd/MM/yy HH:nn:ss') AS Fecha, Tickets.Ticket, Tickets.Id AS IdTicket,  (LineasTicket.Pvp-LineasTicket.ivaU+LineasTicket.DtoU) AS suma, Tickets.Efectivo, Tickets.Tarjeta2, Articulos.Nombre, Articulos.Id AS idArticulo, LineasTicket.pvp, Tickets.nombre As cliente, Tickets.IdTrabajador, Tickets.ImporteEntregado2, Tickets.Tarjeta, Tickets.ImporteEntregado3, Tickets.Tarjeta3, Tickets.ImporteEntregado4, Tickets.Tarjeta FROM Tickets INNER JOIN LineasTicket ON Tickets.Id = LineasTicket.IdTicket INNER JOIN Articulos ON LineasTicket.idArticulo = Articulos.Id WHERE (NoSistema IS NOT NULL) AND (Tickets.factura >= #" & Format(Desde, formatoFecha) & "# AND Tickets.factura <= #" & Format(Hasta, formatoFecha) & "#) "
            ' Here the base query already closes the date bracket, so the store condition follows
            ' as a separate AND term.
            If tiendaSel <> "" Then
                Condicion = Condicion & " and (tickets.tienda=" & tiendaSel & " or tickets.tienda=" & tiendaSel & " or tickets.tienda=" & tiendaSel & ")"
            End If
            Condicion &= " and articulos.hosteleria=false"
            Condicion = Condicion & " and Articulos.id=" & codProducto
            Condicion &= " ORDER BY Tickets.Id, Tickets.Ticket, Tickets.factura"
            dtrG = bd.ConsultaBD_DataTableReader(Condicion)
            ' Credit rows skip the numbering suffix, the hostelry tariff copy and the 'Divide'
            ' check. Their pvp feeds k and SumaCoste but never totalVenta.
            While dtrG.Read
                Dim registro As DataRow = Tabla.NewRow
                registro("Factura") = dtrG("Ticket")
                registro("Fecha") = dtrG("Factura")
                registro("NombreTienda") = dtrG("Factura")
                registro("Producto") = dtrG("Nombre")
                registro("Id") = dtrG("IdTicket")
                registro("CodArticulo") = dtrG("idArticulo")
                registro("EntradaBruto") = dtrG("Pvp")
                registro("nombreTarifa") = dtrG("importeEntregado2")
                registro("cliente") = dtrG("cliente")
                registro("Trabajador") = dtrG("IdTrabajador")
                registro("IdTrabajador") = dtrG("ImporteEntregado4")
                registro("SalidaBruto") = dtrG("Pvp")
                registro("Bruto") = dtrG("Efectivo")
                If impuestoincluido Then
                    registro("baseimp") = (dtrG("pvp") - (dtrG("suma") + dtrG("Tarjeta2")))
                    registro("IvaReal") = dtrG("suma") + dtrG("Tarjeta2")
                    registro("importebase") = dtrG("pvp")
                Else
                    registro("baseimp") = dtrG("pvp")
                    registro("IvaReal") = dtrG("suma") + dtrG("Tarjeta2")
                    registro("importebase") = dtrG("pvp") + (dtrG("suma") + dtrG("Tarjeta2"))
                End If
                k += dtrG("pvp")
                If tipo_Programa.Contains("HOSTELERO") Or tipo_Programa.Contains("HOSTELERO BASICO") Or tipo_Programa.Contains("RESTAURANTE") Or tipo_Programa.Contains("CAFETERIA") Then
                    SumaCoste += Principal.obtenerCosteProdxCodigo_textil(bd, dtrG("idArticulo"), IIf(IsDBNull(dtrG("ImporteEntregado2")), "PVP", dtrG("ImporteEntregado2"))) * dtrG("Pvp")
                Else
                    SumaCoste += (IIf(IsDBNull(dtrG("Tarjeta")), 0, dtrG("Tarjeta")) * dtrG("Pvp"))
                End If
                If dtrG("ImporteEntregado4") = 4 Then
                    registro("nombreTarifa") = "(VALE) " & dtrG("importeEntregado2")
                End If
                registro("AlbNum") = "VENTA A CREDITO"
                registro("AlbSerie") = "(CREDITO)"
                Tabla.Rows.Add(registro)
            End While
            dtrG.Close()
        End If
        ' Delivery-note lines for the article in the range, with columns aliased to the ticket
        ' names so the row code reads them like ticket lines. pvp, suma and Tarjeta2 are the
        ' line's price, tax and discount times quantity, rounded to 2 decimals. Tarjeta is the
        ' line cost, ImporteEntregado4 is always 3, and Efectivo is -PVP*Cantidad. The LEFT JOIN
        ' keeps notes with no payment method, leaving ImporteEntregado2 NULL.
        Condicion = "SELECT Albaranes.Fecha AS Ticket, Albaranes.Fecha AS Factura, Articulos.nombre AS Nombre, Albaranes.Id AS IdTicket, LineasAlbaran.IdArticulo AS idArticulo, Formapago.descripcion AS ImporteEntregado2, round(LineasAlbaran.PVP*LineasAlbaran.Cantidad,2) AS pvp, round(LineasAlbaran.ivaU*LineasAlbaran.Cantidad,2) AS suma, round(LineasAlbaran.dtoU*LineasAlbaran.Cantidad,2) AS Tarjeta2, LineasAlbaran.Coste AS Tarjeta, Albaranes.Nombre AS cliente, '' AS IdTrabajador, 3 AS ImporteEntregado4, LineasAlbaran.Cantidad*-LineasAlbaran.PVP AS Efectivo, albaranes.NUMALB AS NumAlb, albaranes.Serie FROM (((Albaranes INNER JOIN LineasAlbaran ON Albaranes.[Id] = LineasAlbaran.[IdAlbaran]) LEFT JOIN Formapago ON Albaranes.CODPAGO = Formapago.codpago ) INNER JOIN Articulos ON LineasAlbaran.IdArticulo = Articulos.Id) WHERE (Albaranes.Fecha >= #" & Format(Desde, formatoFecha) & "# AND Albaranes.Fecha <= #" & Format(Hasta, formatoFecha) & "#) "
        If tiendaSel <> "" Then
            Condicion = Condicion & " and (Albaranes.Tienda=" & tiendaSel & " or Albaranes.Tienda=" & tiendaSel & " or Albaranes.Tienda=" & tiendaSel & ")"
        End If
        ' Articulos holds an IDARTICULO column too (the labels' catalogue): the line's column is named with its table.
        Condicion = Condicion & " and LineasAlbaran.idarticulo=" & codProducto
        Condicion &= " and articulos.hosteleria=false"
        ' Only lines with tipolinea 0 are read.
        Condicion &= " and tipolinea=0"
        Condicion &= " ORDER BY Albaranes.Id"
        dtrG = bd.ConsultaBD_DataTableReader(Condicion)
        While dtrG.Read
            Dim registro As DataRow = Tabla.NewRow
            ' A note with no series counts as 'PRODUCTOS NORMALES' and is labelled a return. Any
            ' other series is labelled a delivery note ('ALBARAN').
            Dim serieproducto As String = IIf(IsDBNull(dtrG("Serie")), "PRODUCTOS NORMALES", dtrG("Serie"))
            registro("Factura") = dtrG("Ticket")
            registro("Fecha") = dtrG("Factura")
            ' 'NombreTienda' joins the note date and its number with a space.
            registro("NombreTienda") = dtrG("Factura") & " " & dtrG("NumAlb")
            registro("Producto") = dtrG("Nombre")
            registro("Id") = dtrG("IdTicket")
            registro("CodArticulo") = dtrG("idArticulo")
            ' The gross columns are negated, so a line of pvp 50 shows -50 in both EntradaBruto
            ' and SalidaBruto.
            registro("EntradaBruto") = -dtrG("Pvp")
            If serieproducto = "PRODUCTOS NORMALES" Then
                registro("nombreTarifa") = "(DEVOLUCION) " & dtrG("importeEntregado2")
            Else
                registro("nombreTarifa") = "(ALBARAN) " & dtrG("importeEntregado2")
            End If
            registro("cliente") = dtrG("cliente")
            registro("Trabajador") = dtrG("IdTrabajador")
            registro("IdTrabajador") = dtrG("ImporteEntregado4")
            registro("SalidaBruto") = -dtrG("Pvp")
            registro("Bruto") = dtrG("Efectivo")
            ' These absolute values are what the branches for other series use. The "PRODUCTOS
            ' NORMALES" branches reload pvp signed and keep the tax absolute, so a negative line
            ' gets a negative base and tax.
            Dim ivaLinea As Double = Math.Abs(dtrG("suma"))
            Dim recargoLinea As Double = Math.Abs(dtrG("Tarjeta2"))
            Dim pvpLinea As Double = Math.Abs(dtrG("pvp"))
            If impuestoincluido Then
                If serieproducto = "PRODUCTOS NORMALES" Then
                    ivaLinea = Math.Abs(dtrG("suma"))
                    recargoLinea = Math.Abs(dtrG("Tarjeta2"))
                    pvpLinea = dtrG("pvp")
                    ' 'PRODUCTOS NORMALES' with tax included, positive line: pvp 121 and tax 21
                    ' give base 100, tax 21 and amount 121, and totalVenta grows by 121.
                    If pvpLinea > 0 Then
                        registro("baseimp") = pvpLinea - ivaLinea - recargoLinea
                        registro("IvaReal") = ivaLinea + recargoLinea
                        registro("importebase") = pvpLinea
                        totalVenta += dtrG("Pvp")
                    Else
                        ' Zero or negative line: pvp -121 and tax 21 give base -100, tax -21 and
                        ' amount -121. totalVenta -= -121 also adds 121, so in this series
                        ' totalVenta always rises by the line's absolute pvp.
                        registro("baseimp") = pvpLinea + ivaLinea + recargoLinea
                        registro("IvaReal") = -ivaLinea - recargoLinea
                        registro("importebase") = pvpLinea
                        totalVenta -= dtrG("Pvp")
                    End If
                Else
                    ' Other series make every line negative: pvp 121 (or -121) with tax 21 gives
                    ' base -100, tax -21 and amount -121. totalVenta subtracts the signed pvp, so
                    ' a positive line lowers it by 121.
                    registro("baseimp") = -pvpLinea + ivaLinea + recargoLinea
                    ivaLinea *= -1
                    recargoLinea *= -1
                    registro("IvaReal") = ivaLinea + recargoLinea
                    registro("importebase") = -pvpLinea
                    totalVenta -= dtrG("Pvp")
                End If
            Else
                If serieproducto = "PRODUCTOS NORMALES" Then
                    ivaLinea = Math.Abs(dtrG("suma"))
                    recargoLinea = Math.Abs(dtrG("Tarjeta2"))
                    pvpLinea = dtrG("pvp")
                    ' Without tax included, pvp is the base: pvp 100 with tax 21 gives tax 21 and
                    ' amount 121. A line of -100 gives tax -21 and amount -121.
                    If pvpLinea > 0 Then
                        registro("baseimp") = pvpLinea
                        registro("IvaReal") = ivaLinea + recargoLinea
                        registro("importebase") = pvpLinea + ivaLinea + recargoLinea
                        totalVenta += dtrG("Pvp")
                    Else
                        registro("baseimp") = pvpLinea
                        registro("IvaReal") = -ivaLinea - recargoLinea
                        registro("importebase") = pvpLinea - ivaLinea - recargoLinea
                        totalVenta -= dtrG("Pvp")
                    End If
                Else
                    ' Other series: base is -|pvp| and the negated tax is added to it, so 100 with
                    ' tax 21 becomes base -100, tax -21 and amount -121.
                    registro("baseimp") = -pvpLinea
                    ivaLinea *= -1
                    recargoLinea *= -1
                    registro("IvaReal") = ivaLinea + recargoLinea
                    registro("importebase") = -pvpLinea + ivaLinea + recargoLinea
                    totalVenta -= dtrG("Pvp")
                End If
            End If
            ' k follows the series, not the sign: 'PRODUCTOS NORMALES' adds the signed pvp, and
            ' other series subtract it.
            If serieproducto = "PRODUCTOS NORMALES" Then
                k += dtrG("pvp")
            Else
                k -= dtrG("pvp")
            End If
            ' Cost is subtracted for every note line, with the signed pvp as the multiplier, so a
            ' negative line raises SumaCoste.
            If tipo_Programa.Contains("HOSTELERO") Or tipo_Programa.Contains("HOSTELERO BASICO") Or tipo_Programa.Contains("RESTAURANTE") Or tipo_Programa.Contains("CAFETERIA") Then
                SumaCoste -= Principal.obtenerCosteProdxCodigo_textil(bd, dtrG("idArticulo"), IIf(IsDBNull(dtrG("ImporteEntregado2")), "PVP", dtrG("ImporteEntregado2"))) * dtrG("Pvp")
            Else
                SumaCoste -= (IIf(IsDBNull(dtrG("Tarjeta")), 0, dtrG("Tarjeta")) * dtrG("Pvp"))
            End If
            registro("AlbNum") = "NOTA DE CREDITO"
            registro("AlbSerie") = "(DEVOLUCION)"
            Tabla.Rows.Add(registro)
        End While
        dtrG.Close()

        ' Inserts every row added above in one call through the generated InsertCommand.
        Dim Registros = Adaptador.Update(Tabla)
        ' Totals are written to configuracion as name/value rows. Replace turns the current
        ' culture's comma decimal separator into the dot the SQL literal needs, so 1234,5 is
        ' written as 1234.5.
        Dim result = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor) select 'Listado_Ventas_Tpv','Periodo_Ventas6'," & Replace(k, ",", "."))

        Dim result2 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor) select 'Listado_Ventas_Tpv','Anterior'," & Replace(anterior, ",", "."))
        bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor) select 'Listado_Ventas_Tpv','contadorTickets'," & Replace(contadorTickets, ",", "."))

        ' m and p are never changed in this method, so 'Cambio' and 'Tarjeta' are saved as 0.
        bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor) select 'Listado_Ventas_Tpv','Cambio'," & Replace(m, ",", "."))
        Dim result3 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor) select 'Listado_Ventas_Tpv','SumaCoste'," & Replace(SumaCoste, ",", "."))
        bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor) select 'Listado_Ventas_Tpv','Tarjeta'," & Replace(p, ",", "."))
        Dim result4 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor) select 'Listado_Ventas_Tpv','TotalmovimientosFinal'," & Replace(totalVenta, ",", "."))
        ' Single quotes in the company name are doubled so the name stays inside the SQL string.
        ' The dates use the current culture's short format.
        bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Listado_Ventas_Tpv','Periodo','" & Replace(Emp_Nombre, "'", "''") & " " & espacio & " " & Desde.ToShortDateString() & " hasta " & Hasta.ToShortDateString() & "')")
        ' The store is saved, as the raw tiendaSel text, only when migracion is set.
        If migracion Then
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Listado_Ventas_Tpv','Tienda','" & tiendaSel & "')")
        End If
        ' Translated report labels are written only when the interface language is not "Español".
        ' Each text goes through Principal.traducirTexto and has its single quotes doubled.
        If idiomaTrad <> "Español" Then
            Dim result5 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Periodo_Ventas/Compras_Detallado','" & Replace(Principal.traducirTexto(bd, "Periodo de Ventas"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Factura_Albaran','" & Replace(Principal.traducirTexto(bd, "Factura"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Producto_Simple_Factura','" & Replace(Principal.traducirTexto(bd, "PRODUCTO NORMAL"), "'", "''") & "')")
            Dim result6 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Suma_Anterior','" & Replace(Principal.traducirTexto(bd, "Suma Anterior"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Suma_Siguiente','" & Replace(Principal.traducirTexto(bd, "Suma Siguiente"), "'", "''") & "')")
            Dim result7 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Salida_De_Caja','" & Replace(Principal.traducirTexto(bd, "Salida de Caja"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Albaran','" & Replace(Principal.traducirTexto(bd, "Albaran"), "'", "''") & "')")
            Dim result8 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Albaranes_Sin_Facturar','" & Replace(Principal.traducirTexto(bd, "Albaranes Sin Facturar"), "'", "''") & "')")
            Dim result9 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Suma_Total_Ventas','" & Replace(Principal.traducirTexto(bd, "Suma Total Ventas"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Informacion_Agrupada_Por_Tarifas','" & Replace(Principal.traducirTexto(bd, "Informacion Agrupada Por Tarifas"), "'", "''") & "')")
            Dim result10 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Tarifa','" & Replace(Principal.traducirTexto(bd, "Tarifa"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Cuenta_Tarifas','" & Replace(Principal.traducirTexto(bd, "Cuenta Tarifas"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Informacion_Agrupada_Por_Trabajador','" & Replace(Principal.traducirTexto(bd, "Informacion Agrupada Por Trabajador"), "'", "''") & "')")
            Dim result11 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Suma_Por_Trabajador','" & Replace(Principal.traducirTexto(bd, "Suma Por Trabajador"), "'", "''") & "')")
            Dim result12 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Cuenta_Trabajador','" & Replace(Principal.traducirTexto(bd, "Cuenta Trabajador"), "'", "''") & "')")
            Dim result13 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Movimientos_Caja','" & Replace(Principal.traducirTexto(bd, "Movimientos Caja"), "'", "''") & "')")
            Dim result14 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Tickets_por_Mesas','" & Replace(Principal.traducirTexto(bd, "Tickets Por Mesas"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Mesa','" & Replace(Principal.traducirTexto(bd, "Mesa"), "'", "''") & "')")
            Dim result15 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Suma_Total','" & Replace(Principal.traducirTexto(bd, "Suma Total"), "'", "''") & "')")
            ' The 'Desde' and 'Hasta' entries carry their date after the translated word, unlike
            ' the other labels.
            Dim result16 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Desde','" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & Desde.ToShortDateString() & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Hasta','" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & Hasta.ToShortDateString() & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Cantidad_Abv','" & Replace(Principal.traducirTexto(bd, "Cant."), "'", "''") & "')")
            Dim result17 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Suma_Diezmos','" & Replace(Principal.traducirTexto(bd, "Suma Diezmos"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Diezmo','" & Replace(Principal.traducirTexto(bd, "Diezmo"), "'", "''") & "')")
            Dim result18 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Total_Salidas','" & Replace(Principal.traducirTexto(bd, "Total salidas"), "'", "''") & "')")
            bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Movimientos_Con_Tarjeta','" & Replace(Principal.traducirTexto(bd, "Movimientos con tarjeta"), "'", "''") & "')")
            Dim result19 = bdInformes.GrabacionBD("insert into configuracion(campo1,campo2,valor)values('Traduccion_Tpv','Movimientos_Por_Cambio','" & Replace(Principal.traducirTexto(bd, "Movimientos por cambio"), "'", "''") & "')")
        End If
    End Sub
#End Region

End Class
