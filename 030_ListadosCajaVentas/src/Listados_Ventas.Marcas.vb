' Builds the sales-by-brand listing and its cash summary in the reporting database, using the
' class fields Desde, Hasta, tiendaSel, impuestoincluido, List_Completo, tipo_Programa and
' migracion as input. It first empties Informe_Listado_Ventas_Por_Marcas, then reads four kinds of
' line into one DataTable, a row per line: ticket lines from Ok_LineasTickets/Ok_CabeceraTickets,
' lines from linea_tpv/ticket_tpv, optionally pending tickets, and invoice lines. While reading,
' it adds amounts into local totals by TipoLinea and reads several Ok_Caja sums. The DataTable is
' written through an OleDbDataAdapter insert command. Only after that are the totals stamped on
' every stored row and Informe_Cuadre_Caja rebuilt, because those UPDATE statements can only reach
' rows that already exist.
Imports System.Data.OleDb
Partial Public Class Listados_Ventas
#Region "Ventas por Marcas"


    ''' <summary>
    ''' Takes no arguments and returns nothing. Everything it needs comes from class fields, and
    ''' everything it produces goes to the reporting tables, so those fields must be set before it
    ''' is called.
    ''' </summary>
    Private Sub CrearListadoVentasXMarcas()
        Dim sql As String = ""
        Dim MyReaderP As System.Data.DataTableReader
        ' Each total starts at 0. A total whose query is skipped, such as Cobrado_Efectivo or
        ' Otros_ingresos when Desde differs from Hasta, is still written later, as 0.
        Dim Cobrado_Efectivo As Double = 0
        Dim Documento_Descuento As Double = 0
        Dim otros_gastos As Double = 0
        Dim Cobro_vale As Double = 0
        Dim Cobro_devolucion As Double = 0
        Dim Otros_ingresos As Double = 0
        Dim Ventas_Servicio As Double = 0
        ' Receives TOTBRUTO of N, B and S lines. At the end it also absorbs Ventas_Otros and
        ' Ventas_Devoluciones before it is stored as TOTAL_CONTADO.
        Dim Ventas_Contado As Double = 0
        ' Adds units (Cantidad), not money. For example, a line with Cantidad 3 adds 3. The result
        ' is written to TOTAL_CREDITO.
        Dim Ventas_Credito As Double = 0
        Dim Ventas_Sin_Impuestos As Double = 0
        ' Adds cost times quantity for C lines. The cost comes from one of the Principal cost
        ' lookups, not from the sale amount.
        Dim Ventas_Con_Recargo As Double = 0
        Dim Ventas_Otros As Double = 0
        Dim Ventas_Devoluciones As Double = 0
        Dim Ventas_Con_Descuento As Double = 0
        ' Doubles each single quote so the store name can sit inside the quoted SQL literals
        ' below. For example, A'B becomes A''B.
        Dim tiendaSQL As String = Replace(tiendaSel, "'", "''")
        ' Clears the rows of any earlier run. The UPDATEs at the end have no WHERE clause, so rows
        ' left over here would receive this run's totals too.
        Dim filasBorradas As Integer = bdInformes.GrabacionBD("Delete From Informe_Listado_Ventas_Por_Marcas")
        Dim tabla As New DataTable
        ' The column list fixes the DataTable's schema. Every column assigned on Fila2 below must
        ' appear here, or the assignment throws.
        Dim dataadapter As New OleDbDataAdapter("SELECT ID, EMPRESA, TIENDA, TITULO_TIENDA, DESDE, HASTA, " +
                                                "DOCUMENTO, NUMDOCUMENTO, NUMCOMPLETO, FECHAHORA, CONCEPTO, ID_MARCA, MARCA, CANTIDAD, IMPORTE_VENTA, IMPORTE_COMPRA, " +
                                                "BRUTO, IMPUESTOS, RECARGO, NETO, OBSERVACIONES, ID_TIPO_VENTA, USUARIO, NOMBREEMPRESA " +
                                                "FROM Informe_Listado_Ventas_Por_Marcas", conexionInformes)
        Dim cmdbuilder As New OleDbCommandBuilder(dataadapter)
        ' The generated INSERT is made the adapter's insert command so that Update writes each
        ' added row. The Fill that follows loads the schema, and after the delete above it
        ' normally loads no rows.
        dataadapter.InsertCommand = cmdbuilder.GetInsertCommand(True)
        'hay que llenar la tabla
        Dim fila As Integer = dataadapter.Fill(tabla)
        If Desde = Hasta Then
            ' The formatted date goes between # marks, as Access reads a date literal. Cash
            ' collected is read only for one-day listings. Over a range it stays 0 and has no
            ' summary row.
            sql = "Select Sum(Importe) as SumaEfectivo from Ok_Caja where Origen_Apunte = 40 And (Ok_Caja.Fecha = #" & Format(Desde, formatoFecha) & "#) and Tienda='" & tiendaSQL & "'"
            ' The Sum query returns one row. Its value is DBNull when nothing matches, and the IIf
            ' turns that into 0.
            MyReaderP = bd.ConsultaBD_DataTableReader(sql)
            If MyReaderP.Read Then
                Cobrado_Efectivo = IIf(IsDBNull(MyReaderP("SumaEfectivo")), 0, MyReaderP("SumaEfectivo"))
            End If
        End If
        ' Documento_Descuento is the sum of up to three Ok_Caja queries over the date range:
        ' apunte 2 with type 8, apunte 5, and, when List_Completo is set, apunte 5 again without
        ' the Desde is null condition.
        sql = "Select Sum(Importe) as SumaOtrosIngresos from Ok_Caja where Origen_Apunte = 2 AND Origen_IDTipoApunte = 8 and (Desde is null) and (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        ' An empty tiendaSel adds no store condition, so the sum covers every store.
        If tiendaSel <> "" Then
            sql = sql & " and Tienda='" & tiendaSQL & "'"
        End If
        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        If MyReaderP.Read Then
            Documento_Descuento += IIf(IsDBNull(MyReaderP("SumaOtrosIngresos")), 0, MyReaderP("SumaOtrosIngresos"))
        End If
        ' The reader is closed before the variable is reused for the next query.
        MyReaderP.Close()

        sql = "Select Sum(Importe) as SumaOtrosIngresos from Ok_Caja where Origen_Apunte = 5 and (Desde is null) and (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sql = sql & " And Tienda='" & tiendaSQL & "'"
        End If
        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        If MyReaderP.Read Then
            Documento_Descuento += IIf(IsDBNull(MyReaderP("SumaOtrosIngresos")), 0, MyReaderP("SumaOtrosIngresos"))
        End If
        MyReaderP.Close()

        If List_Completo Then
            ' This third query leaves out the (Desde is null) condition that the two queries above
            ' apply.
            sql = "Select Sum(Importe) as SumaOtrosIngresos from Ok_Caja where Origen_Apunte = 5 and (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"

            If tiendaSel <> "" Then
                sql = sql & " and Ok_Caja.Tienda='" & tiendaSQL & "'"
            End If
            MyReaderP = bd.ConsultaBD_DataTableReader(sql)
            If MyReaderP.Read Then
                Documento_Descuento += IIf(IsDBNull(MyReaderP("SumaOtrosIngresos")), 0, MyReaderP("SumaOtrosIngresos"))
            End If
            MyReaderP.Close()
        End If

        ' The inner select joins ticket headers to their lines on IDTICKET and renames the
        ' columns. This lets the outer WHERE and ORDER BY on derived table V use the same names
        ' (Fecha, Tienda, TipoLinea…) that the loop below reads. FechaCaja repeats FECHA for
        ' ordering.
        sql = "Select * From (Select Ok_CabeceraTickets.TIENDA as Tienda, Ok_LineasTickets.TIENDA as TiendaLinea, Ok_CabeceraTickets.TIENDAORIGEN as TiendaOrigen, " &
                "Ok_CabeceraTickets.FECHA as Fecha, Ok_CabeceraTickets.FECHA as FechaCaja, Ok_CabeceraTickets.IDTICKET as IDTICKET, Ok_CabeceraTickets.NUMTICKET as DocumentoDesc, " &
                "Ok_LineasTickets.CODART as CODART, Ok_LineasTickets.DESCART as DesArt, Ok_LineasTickets.UNID as Cantidad, Ok_LineasTickets.CODBAR as CodBar, " &
                "Ok_LineasTickets.TIPOLINEA as TipoLinea, Ok_LineasTickets.TOTBRUTO as TOTBRUTO, Ok_LineasTickets.IMPORTEIVA as Impuesto, Ok_LineasTickets.TOTRECAR as Recargo, Ok_LineasTickets.IVA as PorcIva " &
                "from Ok_LineasTickets, Ok_CabeceraTickets where Ok_CabeceraTickets.IDTICKET = Ok_LineasTickets.IDTICKET) V where (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            ' With a store selected, the header store, the line store and the origin store must
            ' all equal it. A line whose TiendaOrigen differs is left out.
            sql = sql & " and Tienda='" & tiendaSQL & "' and TiendaLinea='" & tiendaSQL & "' and TiendaOrigen='" & tiendaSQL & "'"
        End If
        ' Rows go into the DataTable, and so into the report table, in date order and then by
        ' article description.
        sql = sql & " Order By FechaCaja, DesArt"
        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        Dim Fila2 As DataRow
        Dim Cobros_Vales_Descuento, Diferencia_Caja As Double
        Do While MyReaderP.Read
            ' Lines with CODART 2 and TipoLinea N add no row. Their TOTBRUTO only adds to
            ' Ventas_Servicio, which later raises Diferencia_Caja and gives the "Ventas de
            ' servicios" summary line.
            If MyReaderP("CODART") = 2 And MyReaderP("TipoLinea") = "N" Then
                Ventas_Servicio += MyReaderP("TOTBRUTO")
            Else
                Fila2 = tabla.NewRow
                ' These header fields are repeated on every detail row. OBSERVACIONES is set only
                ' when migracion is true and otherwise stays DBNull.
                Fila2("EMPRESA") = Emp_Nombre
                Fila2("NOMBREEMPRESA") = espacio
                If migracion Then
                    Fila2("OBSERVACIONES") = "Loja: " + tiendaSel
                End If

                Fila2("DESDE") = Desde
                Fila2("HASTA") = Hasta
                ' TIENDA, TITULO_TIENDA and NUMDOCUMENTO all start as the store code. Only
                ' NUMDOCUMENTO gets a suffix.
                Fila2("TIENDA") = MyReaderP("TIENDA")
                Fila2("TITULO_TIENDA") = MyReaderP("Tienda")
                Fila2("NUMDOCUMENTO") = MyReaderP("Tienda")
                ' This source adds "-S" only under these two flags, so store T1 becomes "T1-S".
                ' The linea_tpv source always adds "-F" or "-B", and the pending-ticket source
                ' adds nothing.
                If FacturasPeruChile Or Doblenumeracion Then
                    Fila2("NUMDOCUMENTO") = Fila2("NUMDOCUMENTO") & "-S"
                End If
                ' DOCUMENTO holds the ticket ID and NUMCOMPLETO the ticket number. The Select
                ' blocks below may rewrite NUMCOMPLETO with a prefix.
                Fila2("DOCUMENTO") = MyReaderP("IDTICKET")  'documento
                Fila2("NUMCOMPLETO") = MyReaderP("DocumentoDesc")
                Fila2("CONCEPTO") = MyReaderP("DESART") 'Nombre articulo
                Fila2("FECHAHORA") = MyReaderP("FechaCaja")
                ' This looked-up brand can be replaced by "Servicios" in the first Select below.
                Fila2("MARCA") = Principal.ObtenerMarcaxItem(bd, MyReaderP("CODART"), MyReaderP("TipoLinea"))


                ' With impuestoincluido, TOTBRUTO already contains tax plus surcharge. For
                ' example, TOTBRUTO 121, Impuesto 21 and Recargo 0 give BRUTO 100, IMPUESTOS 21
                ' and NETO 121. Otherwise TOTBRUTO is the base, so TOTBRUTO 100 with Impuesto 21
                ' gives NETO 121. These are Object arithmetic on reader values, so a DBNull
                ' Impuesto or Recargo raises an exception.
                If impuestoincluido Then
                    Fila2("BRUTO") = MyReaderP("TOTBRUTO") - (MyReaderP("Impuesto") + MyReaderP("Recargo")) 'Base
                    Fila2("IMPUESTOS") = MyReaderP("Impuesto") + MyReaderP("Recargo") 'impuesto
                    Fila2("NETO") = MyReaderP("TOTBRUTO") 'impuestoincluido
                Else
                    Fila2("BRUTO") = MyReaderP("TOTBRUTO") 'Base
                    Fila2("IMPUESTOS") = MyReaderP("Impuesto") + MyReaderP("Recargo")  'impuesto
                    Fila2("NETO") = MyReaderP("TOTBRUTO") + (MyReaderP("Impuesto") + MyReaderP("Recargo"))
                End If


                ' Sorts each amount into a total by TipoLinea: N/B/S into Ventas_Contado, C into
                ' Ventas_Sin_Impuestos, T/D/X into Ventas_Otros, R into Ventas_Devoluciones. Lines
                ' with PorcIva 4 are left out of these and counted in Ventas_Con_Descuento below.
                ' L and F add to no total. Without impuestoincluido the totals add TOTBRUTO +
                ' Impuesto but leave out Recargo, so 100 + 21 + 5 surcharge adds 121 while NETO is
                ' 126.
                Select Case MyReaderP("TipoLinea")
                    Case "N", "B", "S"
                        ' Only B or S lines with CODART 2 can reach this test, because N lines
                        ' with CODART 2 were sent off at the top of the loop. Those lines add
                        ' neither amount nor units.
                        If MyReaderP("CODART") <> 2 Then
                            If MyReaderP("PorcIva") <> 4 Then
                                If impuestoincluido Then
                                    Ventas_Contado += MyReaderP("TOTBRUTO")
                                Else
                                    Ventas_Contado = Ventas_Contado + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                                End If
                            End If
                            ' Units are counted even when PorcIva is 4, unlike the amount just
                            ' above.
                            Ventas_Credito += 1 * MyReaderP("Cantidad")

                        End If
                        ' If tipo_Programa contains any of the letters y, f, h or z, every N/B/S
                        ' row shows "Servicios" as its brand instead of the looked-up one.
                        If Me.tipo_Programa.Contains("y") Or Me.tipo_Programa.Contains("f") Or Me.tipo_Programa.Contains("h") Or Me.tipo_Programa.Contains("z") Then
                            Fila2("MARCA") = "Servicios"
                        End If

                    Case "C"
                        If MyReaderP("PorcIva") <> 4 Then
                            If impuestoincluido Then
                                Ventas_Sin_Impuestos += MyReaderP("TOTBRUTO")
                            Else
                                Ventas_Sin_Impuestos = Ventas_Sin_Impuestos + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                            End If
                        End If

                        If Me.tipo_Programa.Contains("y") Or Me.tipo_Programa.Contains("f") Or Me.tipo_Programa.Contains("h") Or Me.tipo_Programa.Contains("z") Then
                            ' The textile cost lookup also takes the barcode, with a DBNull
                            ' barcode passed as an empty string. The cost is multiplied by
                            ' Cantidad. For example, cost 4 for 3 units adds 12.
                            Ventas_Con_Recargo += Principal.obtenerCosteProdxCodigo_textil(bd, MyReaderP("CODART"), IIf(IsDBNull(MyReaderP("CodBar")), "", MyReaderP("CodBar"))) * MyReaderP("Cantidad")
                        Else
                            Ventas_Con_Recargo += Principal.ObtenerCosteProdXCodigo(bd, MyReaderP("CODART")) * MyReaderP("Cantidad")
                        End If
                    Case "T", "D", "X"
                        If MyReaderP("PorcIva") <> 4 Then
                            If impuestoincluido Then
                                Ventas_Otros += MyReaderP("TOTBRUTO")
                            Else
                                Ventas_Otros = Ventas_Otros + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                            End If
                        End If
                    Case "R"
                        If MyReaderP("PorcIva") <> 4 Then
                            If impuestoincluido Then
                                Ventas_Devoluciones += MyReaderP("TOTBRUTO")
                            Else
                                Ventas_Devoluciones = Ventas_Devoluciones + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                            End If
                        End If
                End Select
                ' Sets the grouping fields the report groups by and decorates NUMCOMPLETO. S and X
                ' give "2  x 1005" (two spaces, because " " & " x " is joined), L gives "2  -
                ' 1005", R gives "(Rect) 1005" and F gives "(Fact) 1005". Letters not listed here
                ' leave ID_TIPO_VENTA and ID_MARCA as DBNull.
                Select Case MyReaderP("TipoLinea")
                    Case "C", "T", "N", "S", "X", "L", "R", "F"
                        Fila2("ID_TIPO_VENTA") = "Ventas"
                        Fila2("ID_MARCA") = "Pendientes"
                        If MyReaderP("TipoLinea") = "S" Or MyReaderP("TipoLinea") = "X" Then
                            Fila2("NUMCOMPLETO") = MyReaderP("Cantidad") & " " & " x " & MyReaderP("DocumentoDesc")
                        End If
                        If MyReaderP("TipoLinea") = "L" Then
                            Fila2("NUMCOMPLETO") = MyReaderP("Cantidad") & " " & " - " & MyReaderP("DocumentoDesc")
                        End If
                        If MyReaderP("TipoLinea") = "R" Then
                            Fila2("NUMCOMPLETO") = "(Rect) " & MyReaderP("DocumentoDesc")
                        End If
                        If MyReaderP("TipoLinea") = "F" Then
                            Fila2("NUMCOMPLETO") = "(Fact) " & MyReaderP("DocumentoDesc")
                        End If
                    Case "B", "D"
                        ' ES UN Bono
                        Fila2("ID_TIPO_VENTA") = "Alta de Bono"
                        Fila2("ID_MARCA") = "Bono Emitido "
                        ' The session count from ObtenerNumSesionesBono, called with the row's
                        ' store value, comes first. So a result of 5 with ticket 1005 gives "5
                        ' Sesiones)1005".
                        Fila2("NUMCOMPLETO") = Principal.ObtenerNumSesionesBono(bd, MyReaderP("Tienda")) & " Sesiones)" & MyReaderP("DocumentoDesc")
                End Select

                ' Runs after both Selects, so "(Dto)" replaces any prefix set above; for example,
                ' "(Rect) 1005" becomes "(Dto)1005". It adds the NETO already computed for this
                ' row, so it must stay after the tax split.
                If MyReaderP("PorcIva") = 4 Then
                    Fila2("NUMCOMPLETO") = "(Dto)" & MyReaderP("DocumentoDesc")
                    Ventas_Con_Descuento += Fila2("NETO")
                End If

                ' The row is added in the Added state, which is what makes dataadapter.Update
                ' insert it later.
                tabla.Rows.Add(Fila2)
            End If
        Loop
        MyReaderP.Close()

        ' Same shape of query over linea_tpv/ticket_tpv. Lines are joined to tickets on both
        ' IdTicket and NumDocumento, Fecha comes from FechaHora, and ordering is by date only.
        sql = "Select * From (Select ticket_tpv.Tienda as Tienda, linea_tpv.Tienda as TiendaLinea, ticket_tpv.TiendaOrigen as TiendaOrigen, " &
                "ticket_tpv.FechaHora as Fecha, ticket_tpv.FechaHora as FechaCaja, ticket_tpv.IdTicket as IDTICKET, ticket_tpv.NumDocumento as DocumentoDesc, " &
                "linea_tpv.Articulo as CODART, linea_tpv.DescArticulo as DesArt, linea_tpv.Unidades as Cantidad, linea_tpv.CodBar as CodBar, " &
                "linea_tpv.TipoLinea as TipoLinea, linea_tpv.TotBruto as TOTBRUTO, linea_tpv.ImporteImpuesto as Impuesto, linea_tpv.Recargo as Recargo, linea_tpv.PorcImpuesto as PorcIva " &
                "from linea_tpv, ticket_tpv where linea_tpv.IdTicket = ticket_tpv.IdTicket And linea_tpv.NumDocumento = ticket_tpv.NumDocumento) V where (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sql = sql & " And Tienda='" & tiendaSQL & "' and TiendaLinea='" & tiendaSQL & "' and TiendaOrigen='" & tiendaSQL & "'"
        End If
        sql = sql & " Order By FechaCaja"
        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        Do While MyReaderP.Read
            If MyReaderP("CODART") = 2 And MyReaderP("TipoLinea") = "N" Then
                Ventas_Servicio += MyReaderP("TOTBRUTO")
            Else
                Fila2 = tabla.NewRow
                Fila2("EMPRESA") = Emp_Nombre
                Fila2("NOMBREEMPRESA") = espacio
                If migracion Then
                    Fila2("OBSERVACIONES") = "Loja: " + tiendaSel
                End If

                Fila2("DESDE") = Desde
                Fila2("HASTA") = Hasta
                Fila2("TIENDA") = MyReaderP("TIENDA")
                Fila2("TITULO_TIENDA") = MyReaderP("Tienda")
                Fila2("NUMDOCUMENTO") = MyReaderP("Tienda")
                ' Every row from this source gets a suffix: "-F" under FacturasPeruChile, else
                ' "-B". So store T1 becomes "T1-B".
                If FacturasPeruChile Then
                    Fila2("NUMDOCUMENTO") = Fila2("NUMDOCUMENTO") & "-F"
                Else
                    Fila2("NUMDOCUMENTO") = Fila2("NUMDOCUMENTO") & "-B"
                End If

                Fila2("DOCUMENTO") = MyReaderP("IDTICKET")
                Fila2("NUMCOMPLETO") = MyReaderP("DocumentoDesc")
                Fila2("CONCEPTO") = MyReaderP("DESART") 'Nombre articulo
                Fila2("FECHAHORA") = MyReaderP("FechaCaja")
                Fila2("MARCA") = Principal.ObtenerMarcaxItem(bd, MyReaderP("CODART"), MyReaderP("TipoLinea"))


                If impuestoincluido Then
                    Fila2("BRUTO") = MyReaderP("TOTBRUTO") - (MyReaderP("Impuesto") + MyReaderP("Recargo")) 'Base
                    Fila2("IMPUESTOS") = MyReaderP("Impuesto") + MyReaderP("Recargo") 'impuesto
                    Fila2("NETO") = MyReaderP("TOTBRUTO") 'impuestoincluido
                Else
                    Fila2("BRUTO") = MyReaderP("TOTBRUTO") 'Base
                    Fila2("IMPUESTOS") = MyReaderP("Impuesto") + MyReaderP("Recargo")  'impuesto
                    Fila2("NETO") = MyReaderP("TOTBRUTO") + (MyReaderP("Impuesto") + MyReaderP("Recargo"))
                End If


                ' Differs from the ticket source above. N/B/S and C lines add plain TOTBRUTO
                ' whatever impuestoincluido is, while T/D/X and R still add Impuesto when tax is
                ' not included.
                Select Case MyReaderP("TipoLinea")
                    Case "N", "B", "S"
                        If MyReaderP("CODART") <> 2 Then
                            If MyReaderP("PorcIva") <> 4 Then
                                Ventas_Contado += MyReaderP("TOTBRUTO")
                            End If
                            Ventas_Credito += 1 * MyReaderP("Cantidad")
                        End If
                        ' The relabelling to "Servicios" here checks only the letters y, f and h,
                        ' not z.
                        If Me.tipo_Programa.Contains("y") Or Me.tipo_Programa.Contains("f") Or Me.tipo_Programa.Contains("h") Then
                            Fila2("MARCA") = "Servicios"
                        End If

                    Case "C"
                        If MyReaderP("PorcIva") <> 4 Then
                            Ventas_Sin_Impuestos += MyReaderP("TOTBRUTO")
                        End If

                        If Me.tipo_Programa.Contains("y") Or Me.tipo_Programa.Contains("f") Or Me.tipo_Programa.Contains("h") Or Me.tipo_Programa.Contains("z") Then
                            Ventas_Con_Recargo += Principal.obtenerCosteProdxCodigo_textil(bd, MyReaderP("CODART"), IIf(IsDBNull(MyReaderP("CodBar")), "", MyReaderP("CodBar"))) * MyReaderP("Cantidad")
                        Else
                            Ventas_Con_Recargo += Principal.ObtenerCosteProdXCodigo(bd, MyReaderP("CODART")) * MyReaderP("Cantidad")
                        End If
                    Case "T", "D", "X"
                        If MyReaderP("PorcIva") <> 4 Then
                            If impuestoincluido Then
                                Ventas_Otros += MyReaderP("TOTBRUTO")
                            Else
                                Ventas_Otros = Ventas_Otros + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                            End If
                        End If
                    Case "R"
                        If MyReaderP("PorcIva") <> 4 Then
                            If impuestoincluido Then
                                Ventas_Devoluciones += MyReaderP("TOTBRUTO")
                            Else
                                Ventas_Devoluciones = Ventas_Devoluciones + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                            End If
                        End If
                End Select

                ' Same grouping and NUMCOMPLETO rules as for the first source.
                Select Case MyReaderP("TipoLinea")
                    Case "C", "T", "N", "S", "X", "L", "R", "F"
                        Fila2("ID_TIPO_VENTA") = "Ventas"
                        Fila2("ID_MARCA") = "Pendientes"
                        If MyReaderP("TipoLinea") = "S" Or MyReaderP("TipoLinea") = "X" Then
                            Fila2("NUMCOMPLETO") = MyReaderP("Cantidad") & " " & " x " & MyReaderP("DocumentoDesc")
                        End If
                        If MyReaderP("TipoLinea") = "L" Then
                            Fila2("NUMCOMPLETO") = MyReaderP("Cantidad") & " " & " - " & MyReaderP("DocumentoDesc")
                        End If
                        If MyReaderP("TipoLinea") = "R" Then
                            Fila2("NUMCOMPLETO") = "(Rect) " & MyReaderP("DocumentoDesc")
                        End If
                        If MyReaderP("TipoLinea") = "F" Then
                            Fila2("NUMCOMPLETO") = "(Fact) " & MyReaderP("DocumentoDesc")
                        End If
                    Case "B", "D"
                        ' ES UN Bono
                        Fila2("ID_TIPO_VENTA") = "Alta de Bono"
                        Fila2("ID_MARCA") = "Bono Emitido "
                        Fila2("NUMCOMPLETO") = Principal.ObtenerNumSesionesBono(bd, MyReaderP("Tienda")) & " Sesiones)" & MyReaderP("DocumentoDesc")
                End Select

                If MyReaderP("PorcIva") = 4 Then
                    Fila2("NUMCOMPLETO") = "(Dto)" & MyReaderP("DocumentoDesc")
                    Ventas_Con_Descuento += Fila2("NETO")
                End If

                tabla.Rows.Add(Fila2)
            End If
        Loop
        MyReaderP.Close()

        ' Pending listing: the ticket header/line query again, but only for headers with TIPO 11
        ' or 13. These rows add to the same totals as above.
        If List_Completo Then
            'cobro con abono
            sql = "Select * From (Select Ok_CabeceraTickets.TIENDA as Tienda, Ok_LineasTickets.TIENDA as TiendaLinea, Ok_CabeceraTickets.TIENDAORIGEN as TiendaOrigen, " &
                    "Ok_CabeceraTickets.FECHA as Fecha, Ok_CabeceraTickets.FECHA as FechaCaja, Ok_CabeceraTickets.IDTICKET as IDTICKET, Ok_CabeceraTickets.NUMTICKET as DocumentoDesc, " &
                    "Ok_LineasTickets.CODART as CODART, Ok_LineasTickets.DESCART as DesArt, Ok_LineasTickets.UNID as Cantidad, Ok_LineasTickets.CODBAR as CodBar, " &
                    "Ok_LineasTickets.TIPOLINEA as TipoLinea, Ok_LineasTickets.TOTBRUTO as TOTBRUTO, Ok_LineasTickets.IMPORTEIVA as Impuesto, Ok_LineasTickets.TOTRECAR as Recargo, Ok_LineasTickets.IVA as PorcIva " &
                    "from Ok_LineasTickets, Ok_CabeceraTickets where Ok_CabeceraTickets.IDTICKET = Ok_LineasTickets.IDTICKET AND (Ok_CabeceraTickets.TIPO = 11 Or Ok_CabeceraTickets.TIPO = 13)) V where (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
            ' The store condition is the same triple match as in the first ticket query.
            If tiendaSel <> "" Then
                sql = sql & " AND Tienda='" & tiendaSQL & "' and TiendaLinea='" & tiendaSQL & "' and TiendaOrigen='" & tiendaSQL & "'"
            End If

            sql = sql & " Order By FechaCaja, DesArt"
            MyReaderP = bd.ConsultaBD_DataTableReader(sql)
            Do While MyReaderP.Read
                ' As in the other ticket loops, N lines with CODART 2 only add to Ventas_Servicio
                ' and create no row.
                If MyReaderP("CODART") = 2 And MyReaderP("TipoLinea") = "N" Then
                    Ventas_Servicio += MyReaderP("TOTBRUTO")
                Else
                    Fila2 = tabla.NewRow
                    Fila2("EMPRESA") = Emp_Nombre
                    Fila2("NOMBREEMPRESA") = espacio
                    If migracion Then
                        Fila2("OBSERVACIONES") = "Loja: " + tiendaSel
                    End If

                    Fila2("DESDE") = Desde
                    Fila2("HASTA") = Hasta
                    Fila2("TIENDA") = MyReaderP("TIENDA")
                    Fila2("TITULO_TIENDA") = MyReaderP("Tienda")
                    ' NUMDOCUMENTO here is the bare store code with no suffix.
                    Fila2("NUMDOCUMENTO") = MyReaderP("Tienda")
                    Fila2("DOCUMENTO") = MyReaderP("IDTICKET")
                    Fila2("NUMCOMPLETO") = MyReaderP("DocumentoDesc")
                    Fila2("CONCEPTO") = MyReaderP("DESART") 'Nombre articulo
                    Fila2("FECHAHORA") = MyReaderP("FechaCaja")
                    Fila2("MARCA") = Principal.ObtenerMarcaxItem(bd, MyReaderP("CODART"), MyReaderP("TipoLinea"))


                    If impuestoincluido Then
                        Fila2("BRUTO") = MyReaderP("TOTBRUTO") - (MyReaderP("Impuesto") + MyReaderP("Recargo")) 'Base
                        Fila2("IMPUESTOS") = MyReaderP("Impuesto") + MyReaderP("Recargo") 'impuesto
                        Fila2("NETO") = MyReaderP("TOTBRUTO") 'impuestoincluido
                    Else
                        Fila2("BRUTO") = MyReaderP("TOTBRUTO") 'Base
                        Fila2("IMPUESTOS") = MyReaderP("Impuesto") + MyReaderP("Recargo")  'impuesto
                        Fila2("NETO") = MyReaderP("TOTBRUTO") + (MyReaderP("Impuesto") + MyReaderP("Recargo"))
                    End If


                    ' This first Select follows the ticket source's rules, except that N/B/S add
                    ' plain TOTBRUTO regardless of impuestoincluido.
                    Select Case MyReaderP("TipoLinea")
                        Case "N", "B", "S"
                            If MyReaderP("CODART") <> 2 Then
                                If MyReaderP("PorcIva") <> 4 Then
                                    Ventas_Contado += MyReaderP("TOTBRUTO")
                                End If
                                Ventas_Credito += 1 * MyReaderP("Cantidad")
                            End If

                            If Me.tipo_Programa.Contains("y") Or Me.tipo_Programa.Contains("f") Or Me.tipo_Programa.Contains("h") Or Me.tipo_Programa.Contains("z") Then
                                Fila2("MARCA") = "Servicios"
                            End If

                        Case "C"
                            If MyReaderP("PorcIva") <> 4 Then
                                If impuestoincluido Then
                                    Ventas_Sin_Impuestos += MyReaderP("TOTBRUTO")
                                Else
                                    Ventas_Sin_Impuestos = Ventas_Sin_Impuestos + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                                End If
                            End If

                            If Me.tipo_Programa.Contains("y") Or Me.tipo_Programa.Contains("f") Or Me.tipo_Programa.Contains("h") Or Me.tipo_Programa.Contains("z") Then
                                Ventas_Con_Recargo += Principal.obtenerCosteProdxCodigo_textil(bd, MyReaderP("CODART"), IIf(IsDBNull(MyReaderP("CodBar")), "", MyReaderP("CodBar"))) * MyReaderP("Cantidad")
                            Else
                                Ventas_Con_Recargo += Principal.ObtenerCosteProdXCodigo(bd, MyReaderP("CODART")) * MyReaderP("Cantidad")
                            End If
                        Case "T", "D", "X"
                            If MyReaderP("PorcIva") <> 4 Then
                                If impuestoincluido Then
                                    Ventas_Otros += MyReaderP("TOTBRUTO")
                                Else
                                    Ventas_Otros = Ventas_Otros + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                                End If
                            End If
                        Case "R"
                            If MyReaderP("PorcIva") <> 4 Then
                                If impuestoincluido Then
                                    Ventas_Devoluciones += MyReaderP("TOTBRUTO")
                                Else
                                    Ventas_Devoluciones = Ventas_Devoluciones + MyReaderP("TOTBRUTO") + MyReaderP("Impuesto")
                                End If
                            End If
                    End Select

                    ' In this block the Select only decorates NUMCOMPLETO. The grouping fields are
                    ' set after the discount check.
                    Select Case MyReaderP("TipoLinea")
                        Case "C", "T", "N", "S", "X", "L", "R", "F"
                            If MyReaderP("TipoLinea") = "S" Or MyReaderP("TipoLinea") = "X" Then
                                Fila2("NUMCOMPLETO") = MyReaderP("Cantidad") & " " & " x " & MyReaderP("DocumentoDesc")
                            End If
                            If MyReaderP("TipoLinea") = "L" Then
                                Fila2("NUMCOMPLETO") = MyReaderP("Cantidad") & " " & " - " & MyReaderP("DocumentoDesc")
                            End If
                            If MyReaderP("TipoLinea") = "R" Then
                                Fila2("NUMCOMPLETO") = "(Rect) " & MyReaderP("DocumentoDesc")
                            End If
                            If MyReaderP("TipoLinea") = "F" Then
                                Fila2("NUMCOMPLETO") = "(Fact) " & MyReaderP("DocumentoDesc")
                            End If
                        Case "B", "D"
                            ' ES UN Bono
                            Fila2("NUMCOMPLETO") = Principal.ObtenerNumSesionesBono(bd, MyReaderP("Tienda")) & " Sesiones)" & MyReaderP("DocumentoDesc")
                    End Select

                    If MyReaderP("PorcIva") = 4 Then
                        Fila2("NUMCOMPLETO") = "(Dto)" & MyReaderP("DocumentoDesc")
                        Ventas_Con_Descuento += Fila2("NETO")
                    End If

                    ' Every pending row is grouped as "Pendientes", including bono (B, D) lines.
                    ' These two assignments overwrite nothing, because the Select above sets
                    ' neither field here.
                    Fila2("ID_TIPO_VENTA") = "Pendientes"
                    Fila2("ID_MARCA") = "Pendientes"
                    tabla.Rows.Add(Fila2)
                End If
            Loop
        End If

        ' otros_gastos sums the Ok_Caja entries whose Origen_IDApunte is 8 or 11. With a store
        ' selected, both Tienda and TiendaCaja must match.
        sql = "Select Sum(Importe) as SumaVale from Ok_Caja where (Desde is null) and (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#) and Origen_IDApunte In (8,11)"

        If tiendaSel <> "" Then
            sql = sql & " and Tienda='" & tiendaSQL & "' and TiendaCaja='" & tiendaSQL & "'"
        End If

        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        If MyReaderP.Read Then
            ' Assigned, not added, so this query alone gives the amount. DBNull becomes 0.
            otros_gastos = IIf(IsDBNull(MyReaderP("SumaVale")), 0, MyReaderP("SumaVale"))
        End If

        'cobro con vales
        sql = "Select Sum(Importe) as Suma from Ok_Caja where Origen_Apunte = 9 and (Desde is null) and (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        ' Cobro_vale sums Origen_Apunte 9 entries without a date-of-origin (Desde is null) within
        ' the range.
        If tiendaSel <> "" Then
            sql = sql & " and Ok_Caja.Tienda='" & tiendaSQL & "'"
        End If
        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        If MyReaderP.Read Then
            Cobro_vale = IIf(IsDBNull(MyReaderP("Suma")), 0, MyReaderP("Suma"))
        End If

        'facturas
        sql = "Select * From (Select Ok_CabeceraFacturas.TIENDA as Tienda, Ok_LineasFacturas.TIENDA as TiendaLinea, Ok_CabeceraFacturas.TIENDAORIGEN as TiendaOrigen, " &
              "Ok_CabeceraFacturas.FECHA as Fecha, Ok_CabeceraFacturas.FECHA as FechaCaja, Ok_CabeceraFacturas.TIPODOC as TipoDocumento, Ok_CabeceraFacturas.SERIE as Serie, " &
              "Ok_CabeceraFacturas.NUMFACTURA as NumFactura, Ok_CabeceraFacturas.NUMFACTURA as DocumentoDesc, Ok_CabeceraFacturas.ESTADO as Estado, " &
              "Ok_LineasFacturas.CODART as CODART, Ok_LineasFacturas.DESCART as DesArt, Ok_LineasFacturas.UNID as Cantidad, Ok_LineasFacturas.CODBAR as CodBar, " &
              "Ok_LineasFacturas.TIPOLINEA as TipoLinea, Ok_LineasFacturas.TOTBRUTO as TOTBRUTO, Ok_LineasFacturas.IMPORTEIVA as Impuesto, Ok_LineasFacturas.TOTRECAR as Recargo, Ok_LineasFacturas.IVA as PorcIva " &
              "from Ok_LineasFacturas, Ok_CabeceraFacturas where Ok_CabeceraFacturas.IDFACTURA = Ok_LineasFacturas.IDFACTURA) V where (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        ' Invoice lines, joined on IDFACTURA. When a store is selected, the same three store
        ' columns must all match.
        If tiendaSel <> "" Then
            sql = sql & " and Tienda='" & tiendaSQL & "' and TiendaOrigen='" & tiendaSQL & "' and TiendaLinea='" & tiendaSQL & "'"
        End If
        ' Appended after the optional store condition, so invoices with Estado 9 are always left
        ' out, whether or not a store is chosen.
        sql = sql & " and Estado<>9"
        sql = sql & " Order By FechaCaja"
        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        ' Every invoice line becomes a row, including CODART 2 lines, which the ticket loops send
        ' to Ventas_Servicio instead.
        Do While MyReaderP.Read
            Fila2 = tabla.NewRow
            ' A DBNull TIPODOC counts as "F". Any value other than "F" is handled as an "Abono",
            ' with negated amounts below.
            Dim tipoDocumento As String = IIf(IsDBNull(MyReaderP("TipoDocumento")), "F", MyReaderP("TipoDocumento"))
            Fila2("EMPRESA") = Emp_Nombre
            Fila2("NOMBREEMPRESA") = espacio
            If migracion Then
                Fila2("OBSERVACIONES") = "Loja: " + tiendaSel
            End If
            Fila2("DESDE") = Desde
            Fila2("HASTA") = Hasta
            Fila2("TIENDA") = MyReaderP("TIENDA")
            Fila2("TITULO_TIENDA") = MyReaderP("Tienda")
            ' NUMDOCUMENTO is store and series joined by a hyphen. For example, T1 with series A
            ' gives "T1-A".
            Fila2("NUMDOCUMENTO") = MyReaderP("Tienda") & "-" & MyReaderP("Serie")
            Fila2("DOCUMENTO") = MyReaderP("NumFactura")
            If tipoDocumento = "F" Then
                Fila2("NUMCOMPLETO") = "Factura " & MyReaderP("DocumentoDesc")
            Else
                Fila2("NUMCOMPLETO") = "Abono " & MyReaderP("DocumentoDesc")
            End If
            Fila2("CONCEPTO") = MyReaderP("DESART")
            Fila2("FECHAHORA") = MyReaderP("FechaCaja")
            Fila2("MARCA") = Principal.ObtenerMarcaxItem(bd, MyReaderP("CODART"), MyReaderP("TipoLinea"))
            ' Absolute values are taken first. The abono branches use them as they are, while the
            ' "F" branches read the signed values again.
            Dim impuestoLinea As Double = Math.Abs(MyReaderP("Impuesto"))
            Dim recargoLinea As Double = Math.Abs(MyReaderP("Recargo"))
            Dim brutoLinea As Double = Math.Abs(MyReaderP("TOTBRUTO"))
            ' Tax included, "F" with a positive line: TOTBRUTO 121 with Impuesto 21 gives BRUTO
            ' 100, IMPUESTOS 21 and NETO 121. A zero or negative TOTBRUTO takes the second branch,
            ' so TOTBRUTO -121 with Impuesto 21 gives BRUTO -100, IMPUESTOS -21 and NETO -121.
            If impuestoincluido Then
                If tipoDocumento = "F" Then
                    impuestoLinea = MyReaderP("Impuesto")
                    recargoLinea = MyReaderP("Recargo")
                    brutoLinea = MyReaderP("TOTBRUTO")
                    If brutoLinea > 0 Then
                        Fila2("BRUTO") = brutoLinea - impuestoLinea - recargoLinea
                        Fila2("IMPUESTOS") = impuestoLinea + recargoLinea
                        Fila2("NETO") = brutoLinea
                    Else
                        Fila2("BRUTO") = brutoLinea + impuestoLinea + recargoLinea
                        Fila2("IMPUESTOS") = -impuestoLinea - recargoLinea
                        Fila2("NETO") = brutoLinea
                    End If
                Else
                    ' For an abono the sign comes from the document type, not the stored values.
                    ' TOTBRUTO ±121 with Impuesto ±21 always gives BRUTO -100, IMPUESTOS -21 and
                    ' NETO -121.
                    Fila2("BRUTO") = -brutoLinea + impuestoLinea + recargoLinea
                    impuestoLinea *= -1
                    recargoLinea *= -1
                    Fila2("IMPUESTOS") = impuestoLinea + recargoLinea
                    Fila2("NETO") = -brutoLinea
                End If
            Else
                ' Tax not included, "F": TOTBRUTO 100 with Impuesto 21 gives BRUTO 100, IMPUESTOS
                ' 21 and NETO 121. TOTBRUTO -100 gives BRUTO -100, IMPUESTOS -21 and NETO -121,
                ' because the tax was made positive by Abs.
                If tipoDocumento = "F" Then
                    impuestoLinea = Math.Abs(MyReaderP("Impuesto"))
                    recargoLinea = Math.Abs(MyReaderP("Recargo"))
                    brutoLinea = MyReaderP("TOTBRUTO")
                    If brutoLinea > 0 Then
                        Fila2("BRUTO") = brutoLinea
                        Fila2("IMPUESTOS") = impuestoLinea + recargoLinea
                        Fila2("NETO") = brutoLinea + impuestoLinea + recargoLinea
                    Else
                        Fila2("BRUTO") = brutoLinea
                        Fila2("IMPUESTOS") = -impuestoLinea - recargoLinea
                        Fila2("NETO") = brutoLinea - impuestoLinea - recargoLinea
                    End If
                Else
                    ' Tax not included, abono: TOTBRUTO ±100 with Impuesto ±21 gives BRUTO -100,
                    ' IMPUESTOS -21 and NETO -121.
                    Fila2("BRUTO") = -brutoLinea
                    impuestoLinea *= -1
                    recargoLinea *= -1
                    Fila2("IMPUESTOS") = impuestoLinea + recargoLinea
                    Fila2("NETO") = -brutoLinea + impuestoLinea + recargoLinea
                End If
            End If
            ' Invoice lines are taken off the ticket totals using the stored TOTBRUTO sign, not
            ' the signs worked out above. For example, an N line of 50 with Cantidad 2 lowers
            ' Ventas_Contado by 50 and Ventas_Credito by 2, whatever its PorcIva or CODART.
            If MyReaderP("TipoLinea") = "N" Or MyReaderP("TipoLinea") = "B" Or MyReaderP("TipoLinea") = "S" Then
                Ventas_Contado -= MyReaderP("TOTBRUTO")
                Ventas_Credito -= 1 * MyReaderP("Cantidad")
            End If
            ' C lines are taken off only when PorcIva is not 4, mirroring how they were added.
            ' Their cost times quantity is always taken off Ventas_Con_Recargo.
            If MyReaderP("TipoLinea") = "C" Then
                If MyReaderP("PorcIva") <> 4 Then
                    If impuestoincluido Then
                        Ventas_Sin_Impuestos -= MyReaderP("TOTBRUTO")
                    Else
                        Ventas_Sin_Impuestos = Ventas_Sin_Impuestos - MyReaderP("TOTBRUTO") - MyReaderP("Impuesto")
                    End If
                End If
                If Me.tipo_Programa.Contains("y") Or Me.tipo_Programa.Contains("f") Or Me.tipo_Programa.Contains("h") Or Me.tipo_Programa.Contains("z") Then
                    Ventas_Con_Recargo -= Principal.obtenerCosteProdxCodigo_textil(bd, MyReaderP("CODART"), IIf(IsDBNull(MyReaderP("CodBar")), "", MyReaderP("CodBar"))) * MyReaderP("Cantidad")
                Else
                    Ventas_Con_Recargo -= Principal.ObtenerCosteProdXCodigo(bd, MyReaderP("CODART")) * MyReaderP("Cantidad")
                End If
            End If
            ' T/D/X lines are taken off whatever their PorcIva.
            If MyReaderP("TipoLinea") = "T" Or MyReaderP("TipoLinea") = "D" Or MyReaderP("TipoLinea") = "X" Then
                If impuestoincluido Then
                    Ventas_Otros -= MyReaderP("TOTBRUTO")
                Else
                    Ventas_Otros = Ventas_Otros - MyReaderP("TOTBRUTO") - MyReaderP("Impuesto")
                End If
            End If
            ' Only TipoLinea A changes Ventas_Devoluciones in this loop. R lines from invoices do
            ' not change it.
            If MyReaderP("TipoLinea") = "A" Then
                Ventas_Devoluciones -= MyReaderP("TOTBRUTO")
            End If
            ' Invoice rows are always grouped as "Facturas"/"Facturado", replacing any type-based
            ' grouping.
            Fila2("ID_TIPO_VENTA") = "Facturas"
            Fila2("ID_MARCA") = "Facturado"
            tabla.Rows.Add(Fila2)
        Loop

        'devolucion
        sql = "Select Sum(Importe) as Suma from Ok_Caja where Origen_Apunte = 10 and (Desde is null) and (Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        ' Cobro_devolucion sums Origen_Apunte 10 entries in the range, filtered by store when one
        ' is selected.
        If tiendaSel <> "" Then
            sql = sql & " and Tienda='" & tiendaSQL & "'"
        End If
        MyReaderP = bd.ConsultaBD_DataTableReader(sql)
        If MyReaderP.Read Then
            Cobro_devolucion = IIf(IsDBNull(MyReaderP("Suma")), 0, MyReaderP("Suma"))
        End If
        ' Like Cobrado_Efectivo, Otros_ingresos is read only for a single-day listing. It sums
        ' every Origen_Apunte 2 entry that day, with no apunte type or Desde condition.
        If Desde = Hasta Then
            'otros ingresos
            sql = "Select Sum(Importe) as Suma from Ok_Caja where Origen_Apunte = 2 and (Ok_Caja.Fecha = #" & Format(Desde, formatoFecha) & "#)"
            If tiendaSel <> "" Then
                sql = sql & " and Tienda='" & tiendaSQL & "'"
            End If
            MyReaderP = bd.ConsultaBD_DataTableReader(sql)
            If MyReaderP.Read Then
                Otros_ingresos = IIf(IsDBNull(MyReaderP("Suma")), 0, MyReaderP("Suma"))
            End If
        End If
        ' Inserts all added rows in one call. It must come before the UPDATEs below, since those
        ' reach only rows already in the table. If it throws, no totals are written.
        Dim filasActualizadas As Integer = dataadapter.Update(tabla)
        ' The stored TOTAL_CONTADO combines three totals. For example, 500 of N/B/S, 30 of T/D/X
        ' and -20 of R give 510. Ventas_Sin_Impuestos stays separate.
        Ventas_Contado = Ventas_Contado + Ventas_Otros + Ventas_Devoluciones
        ' Each total is written into every report row, since the UPDATE has no WHERE. The comma is
        ' replaced because the Double-to-text conversion follows the current culture, so 1234,5
        ' must become 1234.5 for the SQL. With no detail rows, these totals are stored nowhere.
        Dim grabadoContado As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TOTAL_CONTADO=" & Replace(Ventas_Contado, ",", "."))
        bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TOTAL_SIN_IMPUESTOS=" & Replace(Ventas_Sin_Impuestos, ",", "."))
        Dim grabadoRecargo As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TOTAL_RECARGO=" & Replace(Ventas_Con_Recargo, ",", "."))
        ' TOTAL_CREDITO receives the net unit count, not an amount.
        Dim grabadoCredito As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TOTAL_CREDITO=" & Replace(Ventas_Credito, ",", "."))
        bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set COBRADO_EFECTIVO=" & Replace(Cobrado_Efectivo, ",", "."))
        Dim grabadoDescuento As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set DOCUMENTO_DESCUENTO=" & Replace(Documento_Descuento, ",", "."))
        Dim grabadoDevolucion As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set COBRO_DEVOLUCION=" & Replace(Cobro_devolucion, ",", "."))
        bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set OTROS_GASTOS=" & Replace(otros_gastos, ",", "."))
        Cobros_Vales_Descuento = 0
        ' The discount-voucher total comes from Principal.ObtenerTotalCobrosValesDescuento with
        ' the same dates and store filter, plus the text "-1".
        Cobros_Vales_Descuento = Principal.ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, CStr(-1), tiendaSel)
        ' The summary table is rebuilt from scratch on each run.
        bdInformes.GrabacionBD("Delete From Informe_Cuadre_Caja")
        ' Example: Cobrado_Efectivo 1000, Ventas_Servicio 50, Cobro_vale 20, otros_gastos 30,
        ' Cobro_devolucion 10 and Otros_ingresos 0 give 1030. Subtracting Cobros_Vales_Descuento 5
        ' and Ventas_Con_Descuento 15 leaves 1010.
        Diferencia_Caja = -otros_gastos - Cobro_devolucion + Cobrado_Efectivo + Ventas_Servicio - Otros_ingresos + Cobro_vale
        Diferencia_Caja -= Cobros_Vales_Descuento
        ' Ventas_Con_Descuento sums NETO values, which can be negative. In that case this
        ' subtraction raises the difference.
        Diferencia_Caja -= Ventas_Con_Descuento
        ' Each summary line is inserted only when its amount is above 0, with the same sign it has
        ' in Diferencia_Caja. A zero or negative amount still changes DIFERENCIA but gets no line.
        If Cobros_Vales_Descuento > 0 Then
            bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('-', " & Replace(Cobros_Vales_Descuento, ",", ".") & ", 'Cobros con vales descuento')")
        End If
        If Ventas_Servicio > 0 Then
            bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('+', " & Replace(Ventas_Servicio, ",", ".") & ", 'Ventas de servicios')")
        End If
        If otros_gastos > 0 Then
            Dim grabadoGastos As Integer = bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('-', " & Replace(otros_gastos, ",", ".") & ", 'Otros gastos')")
        End If
        If Cobro_devolucion > 0 Then
            Dim grabadoDevoluciones As Integer = bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('-', " & Replace(Cobro_devolucion, ",", ".") & ", 'Devoluciones')")
        End If
        If Cobro_vale > 0 Then
            bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('+', " & Replace(Cobro_vale, ",", ".") & ", 'Cobros con vale')")
        End If
        If Cobrado_Efectivo > 0 Then
            Dim grabadoEfectivo As Integer = bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('+', " & Replace(Cobrado_Efectivo, ",", ".") & ", 'Cobrado en efectivo')")
        End If
        ' Marked '-' because Otros_ingresos is subtracted in Diferencia_Caja. When Desde differs
        ' from Hasta it is 0, so this line never appears.
        If Otros_ingresos > 0 Then
            bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('-', " & Replace(Otros_ingresos, ",", ".") & ", 'Otros ingresos')")
        End If
        If Ventas_Con_Descuento > 0 Then
            Dim grabadoDescuentos As Integer = bdInformes.GrabacionBD("Insert Into Informe_Cuadre_Caja (Signo, Importe, Concepto) Values ('-', " & Replace(Ventas_Con_Descuento, ",", ".") & ", 'Descuentos')")
        End If
        ' The difference is stored on every row, like the totals. So if the listing has no detail
        ' rows, it is lost too.
        Dim grabadoDiferencia As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set DIFERENCIA=" & Replace(Diferencia_Caja, ",", "."))
        ' When the language is not "es", each column label is translated through
        ' Principal.traducirTexto and stored on every row, with quotes doubled. When it is "es",
        ' these TXT_ columns are not written here.
        If idiomaTrad <> "es" Then
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_TITULO='" & Replace(Principal.traducirTexto(bd, "Listado de Ventas por Marcas"), "'", "''") & "'")
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_TIENDA='" & Replace(Principal.traducirTexto(bd, "Tienda"), "'", "''") & "'")
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_DOCUMENTO='" & Replace(Principal.traducirTexto(bd, "Documento"), "'", "''") & "'")
            Dim grabadoTxtFecha As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_FECHA='" & Replace(Principal.traducirTexto(bd, "Fecha"), "'", "''") & "'")
            Dim grabadoTxtConcepto As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_CONCEPTO='" & Replace(Principal.traducirTexto(bd, "Concepto"), "'", "''") & "'")
            Dim grabadoTxtMarca As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_MARCA='" & Replace(Principal.traducirTexto(bd, "Marca"), "'", "''") & "'")
            Dim grabadoTxtCantidad As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_CANTIDAD='" & Replace(Principal.traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            Dim grabadoTxtVenta As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_IMPORTE_VENTA='" & Replace(Principal.traducirTexto(bd, "Importe Venta"), "'", "''") & "'")
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_IMPORTE_COMPRA='" & Replace(Principal.traducirTexto(bd, "Importe Compra"), "'", "''") & "'")
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_BRUTO='" & Replace(Principal.traducirTexto(bd, "Base"), "'", "''") & "'")
            Dim grabadoTxtImpuestos As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_IMPUESTOS='" & Replace(Principal.traducirTexto(bd, "Impuestos"), "'", "''") & "'")
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_NETO='" & Replace(Principal.traducirTexto(bd, "Neto"), "'", "''") & "'")
            Dim grabadoTxtResumen As Integer = bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_RESUMEN='" & Replace(Principal.traducirTexto(bd, "Resumen de Caja"), "'", "''") & "'")
            ' The date range labels add the date as ToShortDateString, so their format follows the
            ' current culture. For example, "Desde" becomes the translated word, ": ", then the
            ' short date.
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_DESDE='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & ": " & Desde.ToShortDateString() & "'")
            bdInformes.GrabacionBD("Update Informe_Listado_Ventas_Por_Marcas Set TXT_HASTA='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & ": " & Hasta.ToShortDateString() & "'")
        End If
    End Sub

#End Region


End Class
