' Builds the services sales report by filling the Informes table of the report database with one
' row per line read from several sales views, then stamping shared totals and captions onto those
' rows. The method clears the table and loads its empty schema through an OleDb adapter. It then
' counts sales, copies view rows into the DataTable while keeping running totals, and saves them.
' Next it writes the totals into the GRUPO columns of every saved row with UPDATE statements and
' adds a header row. Finally it reloads the table in report order, appends per-tariff rows, and
' when idiomaTrad is not "CAT" overwrites the caption columns with translated text.
Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Reads Desde, Hasta, tiendaSel, List_Completo, impuestoincluido, migracion and idiomaTrad
    ''' from the class, queries through bd and writes through bdInformes and conexionInformes. The
    ''' steps must stay in this order: rows are inserted before the totals UPDATEs, because those
    ''' statements only change rows already present in Informes.
    ''' </summary>
    Private Sub CrearListadoVentasxServicios()
        Dim sql As String = ""
        Dim dr As DataTableReader
        Dim FCortesia As Double = 0
        Dim NumVentas As Long = 0
        Dim TotalSinIVA As Double = 0
        Dim NumVentasAbono As Double = 0
        Dim CargosWeb As Double = 0
        Dim DtoWeb As Double = 0
        Dim TotalConIVA As Double = 0
        Dim VentasCreditoAbono As Double = 0

        ' Emptying Informes first means the later Fill returns only the schema, and every later
        ' UPDATE touches only rows from this run.
        bdInformes.GrabacionBD("DELETE FROM Informes")

        '------------ Resumen Ventas
        Dim dt_informes As DataTable = New DataTable
        Dim da_informes As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("Select * from Informes", conexionInformes)
        Dim cb_informes As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da_informes)
        ' GetInsertCommand(True) names the parameters after the columns; the adapter uses it when
        ' Update saves the rows added below.
        da_informes.InsertCommand = cb_informes.GetInsertCommand(True)
        ' Filling the table, which is empty at this point, gives dt_informes its columns, so
        ' NewRow can address fila("EJERCICIO") and the other columns by name.
        da_informes.Fill(dt_informes)

        ' Courtesy quantity (TipoLinea=2) is counted only for a one-day report; for a range
        ' FCortesia stays 0. This query quotes the store and always applies the filter, even when
        ' tiendaSel is empty.
        If Desde = Hasta Then
            sql = "Select sum(Cantidad) as Expr1 from FACTURASCAB_N WHERE TipoLinea=2 and Fecha = #" & Format(Desde, formatoFecha) & "# AND TIENDA='" & tiendaSel & "'"
            dr = bd.ConsultaBD_DataTableReader(sql)
            If dr.Read Then FCortesia = IIf(IsDBNull(dr("Expr1")), 0, dr("Expr1"))
            dr.Close()
        End If

        ' NumVentas adds up three counts: ticket and ticket_n rows with Estado 0 or 1, plus
        ' completed FACTURAS_N rows when List_Completo is set. Here the store value is added
        ' without quotes.
        sql = "Select count(*) as NumVentas from ticket where ( Estado= 1 OR ESTADO=0 ) AND fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " AND TIENDA=" & tiendaSel & " "
        dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then NumVentas += IIf(IsDBNull(dr("NumVentas")), 0, dr("NumVentas"))
        dr.Close()

        sql = "Select count(*) as NumVentas from ticket_n where ( Estado= 1 OR ESTADO=0 ) AND fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " AND TIENDA=" & tiendaSel & " "
        dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then NumVentas += IIf(IsDBNull(dr("NumVentas")), 0, dr("NumVentas"))
        dr.Close()
        If List_Completo Then
            sql = "SELECT count(*)  as NumVentas from FACTURAS_N WHERE (COMPLETADO = TRUE)AND fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#"
            If tiendaSel <> "" Then sql = sql & " AND TIENDA=" & tiendaSel & " "
            dr = bd.ConsultaBD_DataTableReader(sql)
            If dr.Read Then NumVentas += IIf(IsDBNull(dr("NumVentas")), 0, dr("NumVentas"))
            dr.Close()
        End If

        ' First of three passes that share one mapping. Each pass copies a view row into the
        ' report and feeds TotalSinIVA, NumVentasAbono and VentasCreditoAbono.
        sql = "Select * from VENTA_VISTA_VENTAS_ABONO WHERE fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" &
              Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " AND TIENDA=" & tiendaSel & " AND TIENDA_F=" & tiendaSel & " AND TIENDA_OP=" & tiendaSel & " "
        sql = sql & " ORDER BY NUMFACTURA"
        sql = sql & ";"

        dr = bd.ConsultaBD_DataTableReader(sql)
        Dim fila As DataRow
        While dr.Read
            fila = dt_informes.NewRow
            fila("EJERCICIO") = dr("EJERCICIO")
            fila("NUMFACTURA") = dr("Factura")
            fila("SERIEEF") = dr("Factura")
            fila("TIENDA") = dr("TIENDA")
            fila("SUPLIDOS") = dr("SUPLIDOS")
            fila("ESTADO") = dr("ESTADO")
            fila("CANTIDAD") = dr("CANTIDAD")
            fila("TITULO") = dr("DESCRIPCION")
            fila("VENDEDOR") = dr("VENDEDOR")
            fila("CAJA") = dr("CAJA")
            fila("TIPOLINEA") = dr("TIPOLINEA")
            ' With tax included, BASE_SINIVA is what remains of TOTAL after base and tax, e.g.
            ' TOTAL 150, BASE 100, IVA 21 gives BASE_SINIVA 29 and BASE_IVA 121. Otherwise TOTAL
            ' is taken as the untaxed amount, and SUPLIDOS is replaced with TOTAL+BASE+IVA, e.g.
            ' 50+100+21 = 171.
            If impuestoincluido Then
                fila("BASE_SINIVA") = dr("TOTAL") - (dr("BASE") + dr("IVA"))
                fila("BASE_IVA") = dr("BASE") + dr("IVA")
            Else
                fila("BASE_SINIVA") = dr("TOTAL")
                fila("BASE_IVA") = dr("BASE") + dr("IVA")
                fila("SUPLIDOS") = dr("TOTAL") + (dr("BASE") + dr("IVA"))
            End If
            ' Only WEB, XX and CL lines count toward the header totals, and a WEB line in ESTADO 2
            ' is skipped. TotalSinIVA adds the raw TOTAL whatever impuestoincluido is. An XX line
            ' counts as one sale, while WEB and CL lines add their CANTIDAD, so a CL line with
            ' CANTIDAD 3 adds 3.
            If dr("FORMAPAGO") = "WEB" Or dr("FORMAPAGO") = "XX" Or dr("FORMAPAGO") = "CL" Then
                If dr("ESTADO") = 2 And dr("FORMAPAGO") = "WEB" Then

                Else
                    TotalSinIVA += dr("TOTAL")
                    If dr("FORMAPAGO") = "XX" Then
                        NumVentasAbono += 1
                    Else
                        NumVentasAbono += 1 * dr("CANTIDAD")
                    End If
                End If
            End If

            ' WEB and CL lines are grouped as advances. Inside this branch only CL lines get the
            ' "Login:" title, and WEB lines keep the plain description.
            If dr("FORMAPAGO") = "WEB" Or dr("FORMAPAGO") = "CL" Then
                fila("ARTICULO") = "Anticipo "
                fila("FAMILIA") = "Anticipos"
                If dr("FORMAPAGO") = "CL" Or dr("FORMAPAGO") = "CW" Then fila("TITULO") = "Login: " & dr("DESCRIPCION")
            ElseIf dr("FORMAPAGO") = "XX" Then
                fila("ARTICULO") = "Abono"
                fila("FAMILIA") = "Bonos y Abonos"
                ' The bono title starts with the session count looked up for this invoice. Factura
                ' has to convert to Long for that lookup.
                fila("TITULO") = Principal.ObtenerNumSesionesBono(bd, CLng(dr("Factura"))) & " sesiones - " & dr("DESCRIPCION")
            End If
            ' TIPOLINEA 4 replaces any title set above and adds BASE_SINIVA+BASE_IVA to
            ' VentasCreditoAbono. With tax included that sum equals TOTAL, e.g. 29+121 = 150.
            If dr("TIPOLINEA") = 4 Then
                fila("TITULO") = "Crédito: " & dr("DESCRIPCION")
                VentasCreditoAbono = VentasCreditoAbono + fila("BASE_SINIVA") + fila("BASE_IVA")
            End If
            dt_informes.Rows.Add(fila)
        End While
        dr.Close()


        ' Second pass over the _N view, using the same mapping and totals as the first pass.
        sql = "Select * from VENTA_VISTA_VENTAS_ABONO_N WHERE fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " AND TIENDA=" & tiendaSel & " AND TIENDA_F=" & tiendaSel & " AND TIENDA_OP=" & tiendaSel & " "
        sql = sql & " ORDER BY NUMFACTURA"
        sql = sql & ";"

        dr = bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            fila = dt_informes.NewRow
            fila("EJERCICIO") = dr("EJERCICIO")
            fila("NUMFACTURA") = dr("Factura")
            fila("SERIEEF") = dr("Factura")
            fila("TIENDA") = dr("TIENDA")
            fila("SUPLIDOS") = dr("SUPLIDOS")
            fila("ESTADO") = dr("ESTADO")
            fila("CANTIDAD") = dr("CANTIDAD")
            fila("TITULO") = dr("DESCRIPCION")
            fila("VENDEDOR") = dr("VENDEDOR")
            fila("CAJA") = dr("CAJA")
            fila("TIPOLINEA") = dr("TIPOLINEA")
            If impuestoincluido Then
                fila("BASE_SINIVA") = dr("TOTAL") - (dr("BASE") + dr("IVA"))
                fila("BASE_IVA") = dr("BASE") + dr("IVA")
            Else
                fila("BASE_SINIVA") = dr("TOTAL")
                fila("BASE_IVA") = dr("BASE") + dr("IVA")
                fila("SUPLIDOS") = dr("TOTAL") + (dr("BASE") + dr("IVA"))
            End If
            If dr("FORMAPAGO") = "WEB" Or dr("FORMAPAGO") = "XX" Or dr("FORMAPAGO") = "CL" Then
                If dr("ESTADO") = 2 And dr("FORMAPAGO") = "WEB" Then
                Else
                    TotalSinIVA += dr("TOTAL")
                    If dr("FORMAPAGO") = "XX" Then
                        NumVentasAbono += 1
                    Else
                        NumVentasAbono += 1 * dr("CANTIDAD")
                    End If
                End If
            End If

            If dr("FORMAPAGO") = "WEB" Or dr("FORMAPAGO") = "CL" Then
                fila("ARTICULO") = "Anticipo "
                fila("FAMILIA") = "Anticipos"
                If dr("FORMAPAGO") = "CL" Or dr("FORMAPAGO") = "CW" Then fila("TITULO") = "Login: " & dr("DESCRIPCION")
            ElseIf dr("FORMAPAGO") = "XX" Then
                fila("ARTICULO") = "Abono"
                fila("FAMILIA") = "Bonos y Abonos"
                fila("TITULO") = Principal.ObtenerNumSesionesBono(bd, CLng(dr("Factura"))) & " sesiones - " & dr("DESCRIPCION")
            End If
            If dr("TIPOLINEA") = 4 Then
                fila("TITULO") = "Crédito: " & dr("DESCRIPCION")
                VentasCreditoAbono = VentasCreditoAbono + fila("BASE_SINIVA") + fila("BASE_IVA")
            End If
            dt_informes.Rows.Add(fila)
        End While
        dr.Close()


        ' Completed invoices are added only for a full listing. Unlike the two passes above, this
        ' query quotes the store values.
        If List_Completo Then
            sql = "SELECT * FROM VENTA_VISTA_VENTAS_ABONO_N_COMPLETADO WHERE fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "# "
            If tiendaSel <> "" Then sql = sql & " AND TIENDA='" & tiendaSel & "' AND TIENDA_F='" & tiendaSel & "' AND TIENDA_OP='" & tiendaSel & "'"
            sql = sql & " ORDER BY NUMFACTURA"
            sql = sql & ";"
            dr = bd.ConsultaBD_DataTableReader(sql)
            While dr.Read
                fila = dt_informes.NewRow
                fila("EJERCICIO") = dr("EJERCICIO")
                fila("NUMFACTURA") = dr("Factura")
                fila("SERIEEF") = dr("Factura")
                fila("TIENDA") = dr("TIENDA")
                fila("SUPLIDOS") = dr("SUPLIDOS")
                fila("ESTADO") = dr("ESTADO")
                fila("CANTIDAD") = dr("CANTIDAD")
                fila("TITULO") = dr("DESCRIPCION")
                fila("VENDEDOR") = dr("VENDEDOR")
                fila("CAJA") = dr("CAJA")
                fila("TIPOLINEA") = dr("TIPOLINEA")
                If impuestoincluido Then
                    fila("BASE_SINIVA") = dr("TOTAL") - (dr("BASE") + dr("IVA"))
                    fila("BASE_IVA") = dr("BASE") + dr("IVA")
                Else
                    fila("BASE_SINIVA") = dr("TOTAL")
                    fila("BASE_IVA") = dr("BASE") + dr("IVA")
                    fila("SUPLIDOS") = dr("TOTAL") + (dr("BASE") + dr("IVA"))
                End If
                If dr("FORMAPAGO") = "WEB" Or dr("FORMAPAGO") = "XX" Or dr("FORMAPAGO") = "CL" Then
                    If dr("ESTADO") = 2 And dr("FORMAPAGO") = "WEB" Then
                    Else
                        TotalSinIVA += dr("TOTAL")
                        If dr("FORMAPAGO") = "XX" Then
                            NumVentasAbono += 1
                        Else
                            NumVentasAbono += 1 * dr("CANTIDAD")
                        End If
                    End If
                End If
                If dr("FORMAPAGO") = "WEB" Or dr("FORMAPAGO") = "CL" Then
                    fila("ARTICULO") = "Anticipo "
                    fila("FAMILIA") = "Anticipos"
                    If dr("FORMAPAGO") = "CL" Or dr("FORMAPAGO") = "CW" Then fila("TITULO") = "Login: " & dr("DESCRIPCION")
                ElseIf dr("FORMAPAGO") = "XX" Then
                    fila("ARTICULO") = "Abono"
                    fila("FAMILIA") = "Bonos y Abonos"
                    fila("TITULO") = Principal.ObtenerNumSesionesBono(bd, CLng(dr("Factura"))) & " sesiones - " & dr("DESCRIPCION")
                End If
                If dr("TIPOLINEA") = 4 Then
                    fila("TITULO") = "Crédito: " & dr("DESCRIPCION")
                    VentasCreditoAbono = VentasCreditoAbono + fila("BASE_SINIVA") + fila("BASE_IVA")
                End If
                ' These two assignments run last, so every completed line is grouped under
                ' "Completado" and the Anticipo or Abono labels set above are lost. Title changes
                ' made above are kept.
                fila("ARTICULO") = "Completado"
                fila("FAMILIA") = "Facturas completadas"
                dt_informes.Rows.Add(fila)
            End While
            dr.Close()
        End If

        ' CargosWeb sums CARGOWEB over TIPOLINEA 1 and 12, while DtoWeb further down sums only
        ' TIPOLINEA 12. Any TIPOLINEA 12 amount therefore appears in both.
        sql = "Select sum(CARGOWEB) as IMPORTE from FACTURASCAB_N WHERE (TIPOLINEA=1 or TIPOLINEA=12) and Fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "# "
        If tiendaSel <> "" Then sql = sql & " AND TIENDA='" & tiendaSel & "'"
        dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then CargosWeb = IIf(IsDBNull(dr("IMPORTE")), 0, dr("IMPORTE"))
        dr.Close()

        'crédito
        sql = "SELECT * FROM VENTA_VISTA_VENTAS_ABONO_CREDITO WHERE fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "# "
        If tiendaSel <> "" Then sql = sql & " AND TIENDA='" & tiendaSel & "' AND TIENDA_F='" & tiendaSel & "' AND TIENDA_OP='" & tiendaSel & "'"
        sql = sql & " ORDER BY NUMFACTURA"
        sql = sql & ";"
        ' Credit pass: each pending credit line is written as a negative row and takes its amounts
        ' back out of the header totals.
        dr = bd.ConsultaBD_DataTableReader(sql)
        Dim formapago As String
        Dim baseen As Double
        Dim ivaen As Double
        Dim importen As Double
        While dr.Read
            fila = dt_informes.NewRow
            ' A null payment form is treated as XX for the title and amount branches. The total
            ' adjustment below tests the raw column instead.
            formapago = IIf(IsDBNull(dr("FORMAPAGO")), "XX", dr("FORMAPAGO"))
            fila("EJERCICIO") = dr("EJERCICIO")
            fila("NUMFACTURA") = dr("Factura")
            ' Unlike the other passes, SERIEEF joins invoice and NUMEF, e.g. Factura 15 and NUMEF
            ' 3 give "15/3".
            fila("SERIEEF") = dr("Factura") & "/" & dr("NUMEF")
            fila("TIENDA") = dr("TIENDA")
            fila("SUPLIDOS") = dr("SUPLIDOS")
            fila("ESTADO") = dr("ESTADO")
            ' Quantity is negated so that the credit line offsets the sale it belongs to.
            fila("CANTIDAD") = -dr("CANTIDAD")
            If formapago = "XX" Then
                fila("TITULO") = "Pendiente Abono: " & dr("DESCRIPCION")
            Else
                fila("TITULO") = "Pendiente Factura: " & dr("DESCRIPCION")
            End If
            fila("VENDEDOR") = dr("VENDEDOR")
            fila("CAJA") = dr("CAJA")
            fila("TIPOLINEA") = dr("TIPOLINEA")

            ' Absolute values make the sign stored in the view irrelevant for non-XX lines. The XX
            ' branches read the signed values again and keep them as stored.
            baseen = Math.Abs(dr("BASE"))
            ivaen = Math.Abs(dr("IVA"))
            importen = Math.Abs(dr("TOTAL"))

            ' Example for a non-XX line with tax included, stored as TOTAL -150, BASE -100, IVA
            ' -21. The absolute values are 150, 100 and 21, so BASE_SINIVA = -150+121 = -29,
            ' BASE_IVA = -121 and TOTAL = -150. The row comes out negative whichever sign was
            ' stored.
            If impuestoincluido Then
                If formapago = "XX" Then
                    baseen = dr("BASE")
                    ivaen = dr("IVA")
                    importen = dr("TOTAL")
                    fila("BASE_SINIVA") = importen - baseen - ivaen
                    fila("BASE_IVA") = baseen + ivaen
                    fila("TOTAL") = importen
                Else
                    fila("BASE_SINIVA") = -importen + baseen + ivaen
                    baseen = baseen * -1
                    ivaen = ivaen * -1
                    fila("BASE_IVA") = baseen + ivaen
                    fila("TOTAL") = -importen
                End If
            Else
                ' Example for a non-XX line without tax included, with TOTAL 50, BASE 100, IVA 21.
                ' It gives BASE_SINIVA -50, BASE_IVA -121 and TOTAL -50-121 = -171.
                If formapago = "XX" Then
                    baseen = dr("BASE")
                    ivaen = dr("IVA")
                    importen = dr("TOTAL")
                    fila("BASE_SINIVA") = importen
                    fila("BASE_IVA") = baseen + ivaen
                    fila("TOTAL") = importen + baseen + ivaen
                Else
                    fila("BASE_SINIVA") = -importen
                    baseen = baseen * -1
                    ivaen = ivaen * -1
                    fila("BASE_IVA") = baseen + ivaen
                    fila("TOTAL") = -importen + baseen + ivaen
                End If
            End If

            ' Same filter as the sales passes, but it subtracts the raw TOTAL and the count,
            ' taking these lines back out of TotalSinIVA and NumVentasAbono. VentasCreditoAbono is
            ' not changed here.
            If dr("FORMAPAGO") = "WEB" Or dr("FORMAPAGO") = "XX" Or dr("FORMAPAGO") = "CL" Then
                If dr("ESTADO") = 2 And dr("FORMAPAGO") = "WEB" Then

                Else
                    TotalSinIVA -= dr("TOTAL")
                    If dr("FORMAPAGO") = "XX" Then
                        NumVentasAbono -= 1
                    Else
                        NumVentasAbono -= 1 * dr("CANTIDAD")
                    End If
                End If
            End If

            ' Every credit line is grouped under the same article and family, whatever its payment
            ' form.
            fila("ARTICULO") = "Crédito"
            fila("FAMILIA") = "Ventas a crédito"

            dt_informes.Rows.Add(fila)
        End While
        dr.Close()


        ' DtoWeb covers only TIPOLINEA 12; this amount is also inside CargosWeb.
        sql = "Select sum(CARGOWEB) as IMPORTE from FACTURASCAB_N WHERE TIPOLINEA=12 and Fecha >= #" & Format(Desde, formatoFecha) & "# and Fecha <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " AND TIENDA='" & tiendaSel & "'"
        dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then DtoWeb = IIf(IsDBNull(dr("IMPORTE")), 0, dr("IMPORTE"))
        dr.Close()

        If Desde = Hasta Then
            sql = "Select sum(TOTAL) as IMPORTE from FACTURASCAB_N WHERE Fecha = #" & Format(Desde, formatoFecha) & "#"
            If tiendaSel <> "" Then sql = sql & " AND TIENDA='" & tiendaSel & "'"
            dr = bd.ConsultaBD_DataTableReader(sql)
            If dr.Read Then TotalConIVA = IIf(IsDBNull(dr("IMPORTE")), 0, dr("IMPORTE"))
            dr.Close()
        End If

        ' Saves every row added above through the insert command. This must run before the UPDATEs
        ' below so that those statements reach these rows.
        da_informes.Update(dt_informes)

        Dim a
        ' Each total is written into its GRUPO column on every row. Replace turns a decimal comma
        ' into a dot so the SQL literal parses, e.g. 1234,5 becomes 1234.5.
        a = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO=" & Replace(TotalSinIVA, ",", ".", 1, -1, vbBinaryCompare))
        a = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO2=" & Replace(NumVentasAbono, ",", ".", 1, -1, vbBinaryCompare))
        a = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO3=" & Replace(FCortesia, ",", ".", 1, -1, vbBinaryCompare))
        a = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO5=" & Replace(NumVentas, ",", ".", 1, -1, vbBinaryCompare))
        a = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO6=" & Replace(DtoWeb, ",", ".", 1, -1, vbBinaryCompare))
        a = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO7=" & Replace(CargosWeb, ",", ".", 1, -1, vbBinaryCompare))
        ' The header row is inserted after the GRUPO to GRUPO7 updates, so it does not receive
        ' them. The GRUPO8 update on the next line runs after the insert and reaches it along with
        ' every other row.
        a = bdInformes.GrabacionBD("INSERT INTO INFORMES (OBSERVACIONES,DESCLIN,FECHA,FECHAEF) VALUES ('" & TextoSql(Emp_Nombre) & "','" & espacio & "', '" & Desde.ToShortDateString & "','" & Hasta.ToShortDateString & "')")
        ' The credit amount is stored negated, e.g. a VentasCreditoAbono of 150 is written as
        ' -150.
        a = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO8=" & Replace(-VentasCreditoAbono, ",", ".", 1, -1, vbBinaryCompare))

        ' During migration this store's FAMILIAS_TICKET rows are removed from the report database.
        If migracion Then
            a = bdInformes.GrabacionBD("DELETE FROM FAMILIAS_TICKET where tienda ='" & tiendaSel & "'")
        End If

        a = bdInformes.GrabacionBD("delete from borrar")

        ' Reset drops both rows and schema, so the next Fill rebuilds dt_informes from the ordered
        ' query.
        dt_informes.Reset()

        ' A new adapter and command builder are needed because the select text changed, and the
        ' insert command must match it for the Update below. The ORDER BY sets the row order that
        ' the report receives.
        da_informes = New OleDb.OleDbDataAdapter("Select * from INFORMES ORDER BY GRUPO DESC , GRUPO2 DESC , TIPO DESC, FAMILIA DESC, ARTICULO ASC , HORAEF ASC, HORA ASC, DESC1 ASC, DESC2 ASC,CLASE  ASC  ", conexionInformes)
        cb_informes = New OleDb.OleDbCommandBuilder(da_informes)
        da_informes.InsertCommand = cb_informes.GetInsertCommand(True)
        Dim n As Integer = da_informes.Fill(dt_informes)


        ' Per-tariff rows fill only the generic A, B and C columns plus TIENDA. They are inserted
        ' after the totals UPDATEs, so they carry no GRUPO values from those.
        sql = "SELECT * FROM VENTA_BASE_TARIFA WHERE fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " AND TIENDA='" & tiendaSel & "'"
        dr = bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            fila = dt_informes.NewRow
            fila("A") = dr("TARIFA")
            fila("B") = dr("UNIDADES")
            fila("C") = dr("IMPORTE")
            fila("TIENDA") = dr("TIENDA")
            dt_informes.Rows.Add(fila)
        End While
        dr.Close()
        ' Only the tariff rows are new since the Fill, so this Update inserts just those; n then
        ' holds the number of rows saved.
        n = da_informes.Update(dt_informes)

        ' For any language other than CAT, each column is set to its translated caption on every
        ' row. This includes the tariff rows and overwrites GRUPO and GRUPO2 to GRUPO8, which held
        ' the totals written above.
        If idiomaTrad <> "CAT" Then

            Dim a1
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO='" + TextoSql(Principal.traducirTexto(bd, "Venta")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET DESC1='" + TextoSql(Principal.traducirTexto(bd, "Factura")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET DESC2='" + TextoSql(Principal.traducirTexto(bd, "Ticket")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET EMPRESA='" + TextoSql(Principal.traducirTexto(bd, "Serie")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET NUMFACTURA='" + TextoSql(Principal.traducirTexto(bd, "Núm.")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET FECHA='" + TextoSql(Principal.traducirTexto(bd, "Fecha ")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET HORAEF='" + TextoSql(Principal.traducirTexto(bd, "Tienda")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET CODCLIE='" + TextoSql(Principal.traducirTexto(bd, "Operador")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET DESCLIN='" + TextoSql(Principal.traducirTexto(bd, "Caja")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET IMPORTD='" + TextoSql(Principal.traducirTexto(bd, "Importe")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET OBSERVACIONES='" + TextoSql(Principal.traducirTexto(bd, "Estado")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET IVA='" + TextoSql(Principal.traducirTexto(bd, "IVA")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET TOTAL='" + TextoSql(Principal.traducirTexto(bd, "Total")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET SUPLIDOS='" + TextoSql(Principal.traducirTexto(bd, "Suplidos")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET TIPO='" + TextoSql(Principal.traducirTexto(bd, "Tipo")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET A='" + TextoSql(Principal.traducirTexto(bd, "Tarifa")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET ARTICULO='" + TextoSql(Principal.traducirTexto(bd, "Servicio")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET TITULO='" + TextoSql(Principal.traducirTexto(bd, "Título")) + "'")
            ' DESDE and HASTA hold the translated word followed by the short date, e.g. "Desde: "
            ' plus Desde.ToShortDateString.
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET DESDE='" + TextoSql(Principal.traducirTexto(bd, "Desde")) + ": " + Desde.ToShortDateString + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET HASTA='" + TextoSql(Principal.traducirTexto(bd, "Hasta")) + ": " + Hasta.ToShortDateString + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO2='" + TextoSql(Principal.traducirTexto(bd, "Importe sin IVA")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO3='" + TextoSql(Principal.traducirTexto(bd, "Importe con IVA")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO4='" + TextoSql(Principal.traducirTexto(bd, "Invitaciones")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO5='" + TextoSql(Principal.traducirTexto(bd, "Número de ventas")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO6='" + TextoSql(Principal.traducirTexto(bd, " DESCUENTOS WEB ")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO7='" + TextoSql(Principal.traducirTexto(bd, " GASTOS WEB ")) + "'")
            a1 = bdInformes.GrabacionBD("UPDATE INFORMES SET GRUPO8='" + TextoSql(Principal.traducirTexto(bd, "Vtas. a crédito cobradas")) + "'")
        End If


    End Sub

End Class
