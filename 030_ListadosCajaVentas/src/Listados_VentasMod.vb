' Builds the data behind a per-line sales report. It empties the datosInformeVentas table,
' collects a payments total and ticket counts from the main database through bd, then copies each
' matching ticket line into a DataTable and writes it back through an OleDb adapter on
' conexionInformes. Totals gathered while reading the lines are then stamped into every row by
' UPDATE statements that have no WHERE clause. Labelled summary rows and, when idiomaTrad differs
' from the compared literal, translated caption rows are appended afterwards. The order matters
' because each UPDATE only reaches rows that are already in the table.
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports Utilidades
Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Runs every step against the shared members Desde, Hasta, tiendaSel, bd and bdInformes, and
    ''' returns nothing; its whole result is the contents of datosInformeVentas.
    ''' </summary>
    Private Sub CrearListadoVentasxArreglos()
        Dim ConsultaSQL As String = ""
        Dim rs As DataTableReader
        ' Payments total for the day; it stays 0 unless Desde equals Hasta.
        Dim TICKETSOriginal As Double = 0
        ' Running count of undelivered, undeleted tickets and budget sales, summed over up to
        ' three COUNT queries.
        Dim TicketsNumOriginal As Long = 0
        Dim totalventas As Double = 0
        Dim SumaTAR As Double = 0
        Dim sumaGESTORA As Double = 0
        Dim SumaCoste As Double = 0
        Dim sumacosteFin As Double = 0
        Dim sumaPlan As Double = 0
        Dim sumaSEG As Double = 0
        Dim sumaarreglos As Double = 0

        'Limpiar la tabla
        bdInformes.GrabacionBD("DELETE * FROM datosInformeVentas")

        Dim result_Grabacion As Integer
        ' Selects which set of total columns gets filled; it is False here, so the Else branch of
        ' the totals block runs.
        Dim resumenArreglos As Boolean = False
        Dim tablaDatos As New DataTable
        ' The adapter's SELECT gives the command builder the table's columns, so it can build the
        ' INSERT that Update uses later.
        Dim daDatos As New OleDb.OleDbDataAdapter("SELECT * FROM datosInformeVentas", conexionInformes)
        Dim objCmdBuilder As New OleDb.OleDbCommandBuilder(daDatos)
        ' Assigned before Update; passing True makes the builder use column names as parameter
        ' names. Update needs an InsertCommand to send the rows that are added below.
        daDatos.InsertCommand = objCmdBuilder.GetInsertCommand(True)
        ' The table was emptied just before, so Fill normally loads no rows; it is called to give
        ' tablaDatos the right schema for NewRow.
        Dim filascargadas As Integer = daDatos.Fill(tablaDatos)

        ' The payments total is only queried for a single-day range, and only payments whose fpago
        ' equals tiendaSel are summed.
        If Desde = Hasta Then
            ConsultaSQL = "SELECT SUM(pago) as Pagado_Original FROM Pagos " _
            & "INNER JOIN Fecha_Hora ON Pagos.FechaHora=Fecha_Hora.idFecha_Hora " _
            & "WHERE (Fecha=#" & Format(Desde, formatoFecha) _
            & "# And Act_Fech_Hora and fpago='" & TextoSql(tiendaSel) & "')"
            rs = bd.ConsultaBD_DataTableReader(ConsultaSQL)
            If rs.Read Then
                ' A SUM over no rows gives NULL, and IIf turns that into 0.
                TICKETSOriginal = IIf(IsDBNull(rs("Pagado_Original")), 0, rs("Pagado_Original"))
            End If
        End If

        'Primero los que no tienen caja ni sesión, aunque de aquí no se van a restar.
        ConsultaSQL = "SELECT COUNT(*) as TICKETS_ORI FROM tickets WHERE Entregado=FALSE AND Borrado=FALSE AND Fecha BETWEEN #" _
                       & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#"
        ' The store filter is added only when tiendaSel is not empty. Single quotes are doubled so
        ' a name such as O'Neil becomes O''Neil inside the SQL literal.
        If tiendaSel <> "" Then
            ConsultaSQL += " AND tienda='" & Replace(tiendaSel, "'", "''") & "'"
        End If
        rs = bd.ConsultaBD_DataTableReader((ConsultaSQL))
        If (rs.Read = True) Then
            ' IIf maps a NULL count to 0; the value is added rather than assigned, so the three
            ' counts build up.
            TicketsNumOriginal += IIf(IsDBNull(rs("TICKETS_ORI")), 0, (rs("TICKETS_ORI")))
        End If
        rs.Close()

        'TICKETS ORIGINALES DE PRESUPUESTOS(aquí no se van a restar)
        ConsultaSQL = "SELECT COUNT(*) as TICKETS_ORI FROM Ventas_Presupuesto WHERE Entregado=FALSE AND Borrado=FALSE AND Fecha BETWEEN #" _
                   & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            ConsultaSQL += " AND Tienda='" & Replace(tiendaSel, "'", "''") & "'"
        End If

        rs = bd.ConsultaBD_DataTableReader(ConsultaSQL)
        If rs.Read Then
            TicketsNumOriginal += IIf(IsDBNull(rs("TICKETS_ORI")), 0, (rs("TICKETS_ORI")))
        End If
        rs.Close()

        ' With List_Completo set, the previous Ventas_Presupuesto query is run again and its count
        ' is added to TicketsNumOriginal a second time.
        If List_Completo Then
            'TICKETS ORIGINALES
            ConsultaSQL = "SELECT COUNT(*) as TICKETS_ORI FROM Ventas_Presupuesto WHERE Entregado=FALSE AND Borrado=FALSE AND Fecha BETWEEN #" _
                & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#"
            If tiendaSel <> "" Then
                ConsultaSQL += " AND Tienda='" & Replace(tiendaSel, "'", "''") & "'"
            End If

            rs = bd.ConsultaBD_DataTableReader(ConsultaSQL)
            If rs.Read Then
                TicketsNumOriginal += IIf(IsDBNull(rs("TICKETS_ORI")), 0, (rs("TICKETS_ORI")))
            End If
            rs.Close()
        End If

        ' Joins each ticket line to its ticket header on FechaHora. It keeps lines whose header
        ' Fecha_Salida falls within Desde..Hasta and whose tipolinea is below 5.
        ConsultaSQL = "Select tc.*, tb.* " &
                    " from LineasTicket as tb" &
                    " inner join Tickets as tc on tb.FechaHora=tc.FechaHora" &
                    " where tc.Fecha_Salida BETWEEN #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) &
                    "# And tb.tipolinea<5 "
        If tiendaSel <> "" Then
            ' When a store is chosen, it must match on the header, the line and the header's
            ' tienda_salida.
            ConsultaSQL += " And tc.tienda='" & Replace(tiendaSel, "'", "''") & "' And tb.tienda='" & Replace(tiendaSel, "'", "''") &
                    "' And tc.tienda_salida='" & Replace(tiendaSel, "'", "''") & "'"
        End If
        ConsultaSQL += " order by tc.fechasalida, tb.lineaid"
        rs = bd.ConsultaBD_DataTableReader((ConsultaSQL))
        While rs.Read = True
            ' A new row is created for every line read; it gets no key here and is queued as Added
            ' until the Update call below.
            Dim filaActual As DataRow = tablaDatos.NewRow
            filaActual("fechaHora") = rs("fechaHora")
            filaActual("Tienda") = rs("tienda")
            filaActual("TicketID") = rs("TicketID")
            ' A suffix is added to the ticket number, so ticket 123 appears as "123 NV".
            If FacturasPeruChile Or Doblenumeracion Then filaActual("TicketID") = filaActual("TicketID") & " NV"
            filaActual("FechaSalida") = rs("FechaSalida")
            filaActual("CodCliente") = rs("CodCliente")
            filaActual("Codigo") = rs("codigo")
            ' For these program types the barcode column takes ref_txt. A description is looked up
            ' from code plus ref_txt only when ref_txt is not NULL and not a single space.
            If tipo_Programa.Contains("TPV-StockTex") Or tipo_Programa.Contains("TPV-StockZap") _
            Or tipo_Programa.Contains("TPV-StockBicis") Or tipo_Programa.Contains("NEWBIGSUR-B") Then
                filaActual("codigoBarras") = rs("ref_txt")
                If Not IsDBNull(rs("ref_txt")) Then
                    If rs("ref_txt") <> " " Then
                        Dim cod_talla As Integer = -1
                        Dim cod_color As Integer = -1
                        filaActual("Descripcion") = ObtenerDescTallaColor(bd, rs("codigo"), rs("ref_txt"), cod_talla, cod_color)
                    End If
                End If
            Else
                ' Otherwise the barcode is chosen in a fallback chain: first the line's own
                ' CodBarras, then a lookup by product code, then the line's StockReal value.
                ' Descripcion is filled from referencia only when the line carried its own
                ' barcode.
                Dim Codigo_barras As String = IIf(IsDBNull(rs("CodBarras")), "", rs("CodBarras"))
                If Codigo_barras.Length = 0 Then
                    Codigo_barras = ObtenerCodBarrasProdXCodigo(bd, rs("codigo"))
                    If Codigo_barras.Length > 0 Then
                        filaActual("codigoBarras") = Codigo_barras
                    Else
                        Codigo_barras = IIf(IsDBNull(rs("StockReal")), "", rs("StockReal"))
                        filaActual("codigoBarras") = Codigo_barras
                    End If
                Else
                    filaActual("codigoBarras") = Codigo_barras
                    filaActual("Descripcion") = rs("referencia")
                End If

            End If
            filaActual("Cant") = rs("cant")
            filaActual("Concepto") = rs("concepto")
            filaActual("UdsPrecio") = rs("Precio")
            Dim descuentovalor As Double = 0
            If Not IsDBNull(rs("Descuento")) Then descuentovalor = rs("Descuento")
            ' A discounted line shows "100%" when its Descuento equals Descuento_T, and "-"
            ' otherwise. For example, Descuento 10 with Descuento_T 10 gives "100%", and Descuento
            ' 5 with Descuento_T 10 gives "-".
            If descuentovalor > 0 And rs("tipolinea") > -1 Then
                If descuentovalor = rs("Descuento_T") Then filaActual("UdsPrecio") = "100%" Else filaActual("UdsPrecio") = "-"
            End If
            filaActual("TipoLinea") = rs("tipolinea")
            filaActual("Unid") = rs("cant")
            filaActual("IDemp") = rs("IDempleado")
            ' When pvp already includes tax, the tax is taken out for Tarifa. For example, pvp 121
            ' with cuota_iva 21 and cuota_re 0 gives Tarifa 100, Impuestos 21 and PrecioTotal 121;
            ' in the Else branch, pvp 100 gives PrecioTotal 121.
            If impuestoincluido Then
                filaActual("Tarifa") = rs("pvp") - (rs("cuota_iva") + rs("cuota_re"))
                filaActual("Impuestos") = rs("cuota_iva") + rs("cuota_re")
                filaActual("PrecioTotal") = rs("pvp")
            Else
                filaActual("Tarifa") = rs("pvp")
                filaActual("Impuestos") = rs("cuota_iva") + rs("cuota_re")
                filaActual("PrecioTotal") = rs("pvp") + (rs("cuota_iva") + rs("cuota_re"))
            End If

            ' totalventas adds up the raw pvp, so it includes tax or not according to
            ' impuestoincluido.
            totalventas += rs("pvp")
            If tipo_Programa.Contains("TPV-StockTex") Or tipo_Programa.Contains("TPV-StockZap") _
            Or tipo_Programa.Contains("TPV-StockBicis") Or tipo_Programa.Contains("NEWBIGSUR-B") Then
                ' For these program types the unit cost is looked up by code and ref_txt, with a
                ' NULL ref_txt passed as a single space. The result is multiplied by the quantity,
                ' as the stored coste is in the Else branch.
                sumacosteFin += obtenerCosteProdxCodigo_textil(bd, rs("codigo"), IIf(IsDBNull(rs("ref_txt")), " ", rs("ref_txt"))) * rs("cant")
            Else
                sumacosteFin += rs("coste") * rs("cant")
            End If
            ' Each row shows "-" for its costs; cost only appears as a total.
            filaActual("Coste") = "-"
            filaActual("Coste_Fin") = "-"

            ' Type 4 lines get an "ARREGLO " prefix on their date, and their tax-inclusive
            ' PrecioTotal is added to sumaarreglos.
            If rs("tipolinea") = 4 Then
                filaActual("FechaSalida") = "ARREGLO " & rs("FechaSalida")
                sumaarreglos += filaActual("PrecioTotal")
            End If

            tablaDatos.Rows.Add(filaActual)
        End While

        rs.Close()

        ' Sends every Added row to datosInformeVentas through the generated INSERT. This has to
        ' happen before the total UPDATEs, which change only rows already stored.
        result_Grabacion = daDatos.Update(tablaDatos)

        ' Each UPDATE has no WHERE clause and so writes the same total into every line row.
        ' Replace turns the number's text from a decimal comma into a dot so Access accepts it,
        ' for example 1234,5 becomes 1234.5.
        If resumenArreglos Then
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Total_Ventas=" & Replace(totalventas, ",", "."))
            bdInformes.GrabacionBD("UPDATE datosInformeVentas SET TotalOriginal=" & Replace(TICKETSOriginal, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Num_Tickets=" & Replace(TicketsNumOriginal, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Total_Gestora=" & Replace(sumaGESTORA, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Total_Coste=" & Replace(sumacosteFin, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Total_Plan=" & Replace(sumaPlan, ",", "."))
            bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Emp='" & Replace(Emp_Nombre, "'", "''") & "', Titulo='" & espacio _
                & "', Desde=#" & Desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, Hasta=#" & Hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
            ' Arreglos are stored negated, so sumaarreglos 80 is written as -80.
            bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Total_Arreglos=" & Replace(-sumaarreglos, ",", "."))
        Else
            bdInformes.GrabacionBD("UPDATE datosInformeVentas SET TotalVentas=" & Replace(totalventas, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET TotalOriginal=" & Replace(TICKETSOriginal, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET NumTickets=" & Replace(TicketsNumOriginal, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Gestora=" & Replace(sumaGESTORA, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET CosteTotal=" & Replace(sumacosteFin, ",", "."))
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET PlanServicio=" & Replace(sumaPlan, ",", "."))
            ' The dates go into the # literals month first, as Access reads them.
            result_Grabacion = bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Emp='" & Replace(Emp_Nombre, "'", "''") & "', Titulo='" & espacio _
                & "', Desde=#" & Desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, Hasta=#" & Hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
            bdInformes.GrabacionBD("UPDATE datosInformeVentas SET Devoluciones=" & Replace(-sumaarreglos, ",", "."))
        End If

        ' The extra store row is added after the total UPDATEs, so of those columns it only gets
        ' RestaDevoluciones below.
        If migracion = True Then
            result_Grabacion = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(tiendaSel, "'", "''") & "')")
        End If

        'selecciona columnas que no se están utilizando.
        bdInformes.GrabacionBD("SELECT 1")

        'A modo de resumen
        Dim restadevoluciones As Double
        ' The other sums are never increased in this method, so they stay 0 and the result is
        ' TICKETSOriginal minus sumaarreglos. For example, 500 - 80 = 420.
        restadevoluciones = -SumaTAR - sumaGESTORA + TICKETSOriginal + sumaSEG - SumaCoste + sumaPlan - sumaarreglos

        ' Each summary row carries its label in Tienda and its amount in Precio or Coste. It is
        ' added only when that total is positive, so zero or negative totals produce no row.
        If sumaSEG > 0 Then
            result_Grabacion = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Precio, Tienda) VALUES(" _
                & Replace(sumaSEG, ",", ".") & ",'SEGURO')")
        End If
        If SumaTAR > 0 Then
            result_Grabacion = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Coste, Tienda) VALUES(" _
                & Replace(SumaTAR, ",", ".") & ",'TAR')")
        End If
        If sumaGESTORA > 0 Then bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Coste, Tienda) VALUES(" _
            & Replace(sumaGESTORA, ",", ".") & ",'GESTORA')")
        If sumaPlan > 0 Then bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Precio, Tienda) VALUES(" _
            & Replace(sumaPlan, ",", ".") & ",'PL.SERVICIO')")
        If TICKETSOriginal > 0 Then
            result_Grabacion = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Precio, Tienda) VALUES(" _
                & Replace(TICKETSOriginal, ",", ".") & ",'Ventas+IVA')")
        End If
        If SumaCoste > 0 Then bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Coste, Tienda) VALUES(" _
            & Replace(SumaCoste, ",", ".") & ",'COSTE')")
        If sumaarreglos > 0 Then
            result_Grabacion = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Coste, Tienda) VALUES(" _
                & Replace(sumaarreglos, ",", ".") & ",'Arreglos')")
        End If
        ' Written into every row present at this point, including the store row and any summary
        ' rows; the caption rows added below do not get it.
        bdInformes.GrabacionBD("UPDATE datosInformeVentas SET RestaDevoluciones=" & Replace(restadevoluciones, ",", "."))

        ' Inserts one row per report caption, with the translated text in Tienda. Quotes are
        ' doubled after translation, because the translated text may itself contain apostrophes.
        If idiomaTrad <> "EspaƱol" Then
            Dim result As Integer
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "TOTAL ORIGINAL"), "'", "''") & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "TicketID"), "'", "''") & "')")
            If tipo_Programa.Contains("TPV-StockTex") Or tipo_Programa.Contains("TPV-StockZap") _
            Or tipo_Programa.Contains("TPV-StockBicis") Or tipo_Programa.Contains("NEWBIGSUR-B") Then
                bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Descripción"), "'", "''") & "')")
            Else
                bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Cód. Barras"), "'", "''") & "')")
            End If
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Concepto"), "'", "''") & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Unid"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "UdsPrecio"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Precio" & _
                                        vbCrLf & "Unitario"), "'", "''") & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Precio Total"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Tipo Línea"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Imagen"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Células"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Fecha Salida"), "'", "''") & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Código"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Cliente"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Código Barras"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Emp"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "IDemp"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Matrícula"), "'", "''") & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Localidad"), "'", "''") & "')")
            ' The Desde and Hasta captions carry their dates in the current culture's short
            ' format, unlike the month-first literals used in the UPDATEs.
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Desde"), "'", "''") & _
                                        ": " & Desde.ToShortDateString() & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & _
                                        ": " & Hasta.ToShortDateString() & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Tienda"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Coste"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Coste Final"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Arreglos"), "'", "''") & "')")
            bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Total"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Resta Devoluciones"), "'", "''") & "')")
            result = bdInformes.GrabacionBD("INSERT INTO DatosInformeVentas (Tienda) VALUES('" & Replace(traducirTexto(bd, "Importe"), "'", "''") & "')")
        End If

    End Sub

End Class
