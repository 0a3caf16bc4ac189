' Builds the informes rows for a sales-by-zone report totalled per product, keeping each menu
' grouped with its components. It relies on the class's fields: bd for sales data, bdInformes and
' conexionInformes for the report table, desde and hasta for the range, and modoCaja for how zones
' are labelled. The steps run in a fixed order: clear the table, let Listados_Caja_Ventas.Ventas
' add older rows when HaMigrado is set, load informes into a DataTable, append rows from five
' readers in turn, send them with one adapter Update, and then stamp shared text with plain update
' statements. In each reader an outer loop and an inner menu loop share the reader, and the flag
' fin hands back the row that ended a menu so that row is not skipped.
Partial Public Class Ventas

    ''' <summary>
    ''' Fills the informes table with one row per sold line from invoices, tickets and credit notes
    ''' dated between desde and hasta, then stamps company data and range headers onto every row.
    ''' Invoice and ticket lines are read twice: once joined to productos for cost and list price,
    ''' once for lines with codigo -99, which get zero cost.
    ''' </summary>
    Public Sub crearInformeVentasPorZonasTotalizadoXProducto()
        ' dtInf is the in-memory copy of informes that every section appends to. No row built
        ' below reaches the database until the single adapter Update that follows the last reader.
        Dim dtInf As DataTable
        ' odaInf reaches informes through conexionInformes, while every sales query goes through
        ' bd. The report table and the sales data are read through different objects.
        Dim odaInf As OleDb.OleDbDataAdapter
        Dim ocbInf As OleDb.OleDbCommandBuilder
        Dim drInf As DataRow
        Dim dtrProductos As DataTableReader
        ' One reader variable serves all five queries. Both the outer loop and the inner menu loop
        ' of each section call Read on it, so the two loops share one position and never keep
        ' separate ones.
        Dim dtrVentas As DataTableReader
        Dim dtrLineas As DataTableReader

        ' strSql is rebuilt for each of the five queries. Each time, desde and hasta are formatted
        ' into the statement text through formatoFecha.
        Dim strSql As String
        Dim nombreProducto As String
        Dim codigoProducto As String
        ' productoAnterior and codigoProducto carry the latest menu parent's name and code out of
        ' the outer loop and into the component rows that the inner loop writes.
        Dim productoAnterior As String
        Dim codProductoAnterior As String = "-1"

        ' fin is True only between the moment an inner menu loop meets a non-component line and
        ' the next outer pass. It tells the outer loop to reuse the current row instead of calling
        ' Read, which would skip that row. Every outer pass clears it, and an outer loop can only
        ' finish with it False, so each section starts by reading its own first row.
        Dim fin As Boolean = False
        Dim veces As Integer = 0
        Dim IVTitleWidth As Integer
        ' Clearing comes first, before the migrated-data call and before Fill, so the report holds
        ' only rows written after this point.
        bdInformes.GrabacionBD("Delete from informes")
        ''''''MODIFICADO PARA QUE OBTENGA LAS VENTAS DE LOS ULTIMOS 3 MESES DE LA TABLA DE ARCHIVOS DESCOMPRIMIDOS
        If HaMigrado Then
            ' The older part of the range goes to Listados_Caja_Ventas.Ventas, ending three months
            ' before fechaMigracion. Because the test is <=, a desde exactly on that cutoff still
            ' triggers it. Example: a migration in month 6 gives a cutoff in month 3, so a range
            ' starting in month 1 passes months 1 to 3 to that call.
            If desde <= fechaMigracion.AddMonths(-3) Then
                ' The constructor gets the same connections, company name and address, language
                ' and program type as this object, with desde as the start and FinTramoMigrado()
                ' as the end. The remaining arguments are fixed literals.
                Dim nuevoVentas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Emp_Nombre, Emp_Dir, idiomaTrad, tipo_programa, -1L, "", -1L, "", False, False, False, False, -1L, -1L)
                ' The call is skipped when the constructor leaves continuar False.
                If nuevoVentas.continuar Then
                    nuevoVentas.crearInformeVentasPorZonasTotalizadoXProducto()
                End If
            End If
        End If
        ' A new DataTable is built on every call, so no rows from an earlier run stay in memory.
        dtInf = New DataTable
        ' Select * gives dtInf the full informes schema, so every column name assigned below must
        ' exist in that table or the assignment throws.
        odaInf = New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        ' The command builder takes the insert statement from odaInf's select, so it has to be
        ' created on this adapter before GetInsertCommand is called.
        ocbInf = New OleDb.OleDbCommandBuilder(odaInf)
        ' Only an insert command is built, and True names its parameters after the columns. Update
        ' later sends only rows added in this run.
        odaInf.InsertCommand = ocbInf.GetInsertCommand(True)
        ' Fill runs after the migrated-data call, so any rows already in informes arrive Unchanged
        ' and Update does not insert them a second time.
        odaInf.Fill(dtInf)


        ''''''''''''''''''''''''''''''''''''''''''''''''' LINEAS DE FACTURA '''''''''''''''''''''''''''''''''''''''''''''

        strSql = "Select detalle_factura.*,
                         cabecera_Factura.*,
                         cabecera_Factura.recargo as recargo,
                         cabecera_Factura.descuento as descuento,
                         detalle_factura.Descuento as detDescuento,
                         detalle_factura.Recargo as detRecargo,
                         detalle_factura.impuesto as detImpuesto,
                         productos.coste as pCoste,
                         productos.precio as pPrecio
                         from detalle_Factura,cabecera_factura,productos
                         where detalle_factura.num_factura= cabecera_Factura.numero 
                         and cabecera_factura.fechaventa between#" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                         and detalle_factura.codigo like productos.codigo order by num_factura,indice"
        ' detalle.* and cabecera.* both carry Descuento, Recargo and impuesto, so the aliases fix
        ' which one is read: descuento and recargo are the header values, detDescuento, detRecargo
        ' and detImpuesto the line values. The # delimiters make the formatted dates into date
        ' literals, so formatoFecha must give a form the database engine reads as a date, and
        ' between includes both ends. productos is matched with like, so a code holding LIKE
        ' wildcard characters can match more than one product. Ordering by num_factura and indice
        ' keeps each document's lines together in sequence, and the menu handling below relies on
        ' that to read components straight after their parent.
        dtrVentas = bd.ConsultaBD_DataTableReader(strSql)


        ' The inner menu loop advances this same reader, so each pass here resumes wherever that
        ' loop stopped.
        While fin OrElse dtrVentas.Read

            ' A row reaches dtInf only through Rows.Add, so a row created here for a line whose
            ' orden is not 0 is dropped.
            drInf = dtInf.NewRow
            ' Clearing fin here means a reused row is handled only once. The next pass goes back
            ' to calling Read unless another menu sets fin again.
            fin = False

            '''ROW PADRE '''
            If dtrVentas.Item("orden") = 0 Then


                ' Only orden 0 lines are handled. Those with Menu = -1 become a parent row
                ' followed by their component rows; the rest become family rows below.
                If dtrVentas.Item("Menu") = -1 Then

                    ' texto21 and texto22 hold the parent's name and code, and texto23 the line's
                    ' own code. On a parent row all three point at itself, so a parent and its
                    ' components share the same grouping key.
                    drInf.Item("texto21") = dtrVentas.Item("producto")
                    drInf.Item("texto22") = dtrVentas.Item("codigo")
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    ' Every kind of row puts the line's producto in Texto5 behind the same six
                    ' spaces. Parents, components and family rows are told apart by texto21 to
                    ' texto23, not by this indentation.
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    ' Numerico1 is written as 0 on every row this method creates, in all five
                    ' sections.
                    drInf.Item("Numerico1") = 0
                    ' Example with precio 10, detDescuento 1, detRecargo 0.5, detImpuesto 2.1:
                    ' 11.6 when impuestoincluido is False, 9.5 when tax is already in precio.
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        ' When impuestoincluido is True, detImpuesto is not read at all, so its
                        ' value has no effect on this row. numerico15 never includes tax in any
                        ' branch.
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If

                    ' numerico10 is the line precio before discount, surcharge or tax. It differs
                    ' from Numerico2 above by exactly those line amounts. Column names are mixed
                    ' in case, such as Numerico2 and numerico10, and DataRow lookups by name fall
                    ' back to a case-insensitive match.
                    drInf.Item("numerico10") = dtrVentas.Item("precio")
                    ' Units are copied but never multiplied into precio or Numerico2. Only the
                    ' cost term of numerico15 uses them.
                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    ' With modoCaja = 1 the zone is the sale mode 0 to 4, and only mode 4 looks up
                    ' a named zone. Any other mode value leaves texto35 unset while numerico22
                    ' still holds it. Otherwise the zone comes from Zona_Venta.
                    If modoCaja = 1 Then
                        ' With modoCaja 1, numerico22 comes from modoventa and not from
                        ' Zona_Venta, so the numeric zone key is read from a different column
                        ' depending on modoCaja.
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        ' Example: modoventa 1 gives Zona: Llevar with numerico22 1. modoventa 4
                        ' with Zona_Venta 7 gives Zona: followed by obtenerNombreZona's result for
                        ' 7, while numerico22 stays 4.
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                ' Case 4 is the only mode branch that reads Zona_Venta or calls
                                ' obtenerNombreZona. When modoCaja is 1, zone names are looked up
                                ' only for that mode.
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        ' Outside modoCaja 1, every row calls obtenerNombreZona with bd. That
                        ' includes rows whose label the Zona_Venta 0 and -1 checks below then
                        ' replace.
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    ' These two checks must stay after the mode mapping. Zona_Venta 0 and -1
                    ' override both numerico22 and texto35 whatever modoCaja is.
                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        ' Example: modoCaja 1, modoventa 2 and Zona_Venta 0 first give 2 and Zona:
                        ' Recogida. Both are then replaced here by 0 and Zona: Cobro Parcial.
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        ' Example: with modoCaja 0 and Zona_Venta -1, obtenerNombreZona is still
                        ' called with -1 above. The row still ends with numerico22 -1 and Zona:
                        ' Caja Rapida.
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    ' pcoste and pPrecio come from the productos row matched by the like join, not
                    ' from the sales line. The lookup finds the pCoste and pPrecio aliases
                    ' regardless of case. The comma join with where conditions acts as an inner
                    ' join, so a line with no matching product code is absent from this query.
                    drInf.Item("numerico14") = dtrVentas.Item("pcoste")
                    drInf.Item("numerico11") = dtrVentas.Item("pPrecio")


                    ' Margin is the net line amount without tax, minus unit cost times units.
                    ' Example: precio 10, detDescuento 1, detRecargo 0.5, pcoste 2, unidades 3
                    ' gives 9.5 - 6 = 3.5.
                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades"))


                    ' The parent is added before the inner loop starts, so in dtInf it always
                    ' comes just before its components, in reader order.
                    dtInf.Rows.Add(drInf)

                    ' codigoProducto outlives the menu and is not reset between sections. Later
                    ' family rows take the code of the most recent menu parent, even one read by
                    ' an earlier query.
                    productoAnterior = dtrVentas.Item("producto")
                    codigoProducto = dtrVentas.Item("codigo")

                    ''''''''''''''''''TRATAMIENTO HIJOS MENÚ''''''''''''''''''''
                    If fin = False Then
                        fin = False
                        ' The loop ends at the first line whose orden is not above 0.
                        While fin = False AndAlso dtrVentas.Read = True

                            ' Because AndAlso stops at fin, the loop test never calls Read once
                            ' fin is True, so the row that ended the menu stays current for the
                            ' outer loop. Example: orden values 0, 1, 2, 0 with Menu -1 on the
                            ' first line give a parent, two components, and a fourth line that
                            ' sets fin and is handled by the next outer pass. If Read returns
                            ' False instead, fin stays False and the outer loop's own Read ends
                            ' the section.
                            If dtrVentas.Item("orden") > 0 Then

                                ' Each component gets a new row. Changing drInf after Rows.Add
                                ' would change a row that is already in the table.
                                drInf = dtInf.NewRow

                                drInf.Item("texto21") = productoAnterior
                                drInf.Item("texto22") = codigoProducto
                                ' texto23 is the only key that identifies the component itself.
                                ' texto21 and texto22 repeat the parent's values.
                                drInf.Item("texto23") = dtrVentas.Item("codigo")
                                drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                                drInf.Item("Numerico1") = 0
                                ' Component rows carry the header descuento and recargo aliases,
                                ' not the line ones. No tax or margin is computed for them, so
                                ' Numerico2 is the bare precio.
                                drInf.Item("Numerico2") = dtrVentas.Item("precio")
                                drInf.Item("numerico10") = dtrVentas.Item("precio")
                                drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                                drInf.Item("numerico5") = dtrVentas.Item("descuento")
                                drInf.Item("numerico6") = dtrVentas.Item("recargo")
                                drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                ' numerico15 is never written for components, so it keeps whatever
                                ' default informes gives that column.
                                drInf.Item("numerico14") = dtrVentas.Item("pcoste")
                                drInf.Item("numerico11") = dtrVentas.Item("pPrecio")

                                ' The zone mapping and the Zona_Venta 0 and -1 overrides are
                                ' repeated in all fifteen row branches, three in each section. A
                                ' change to a label or a mode must be made in every copy to keep
                                ' rows consistent.
                                If modoCaja = 1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                                    Select Case dtrVentas.Item("modoventa")
                                        Case 0
                                            drInf.Item("texto35") = "Zona: Local"
                                        Case 1
                                            drInf.Item("texto35") = "Zona: Llevar"
                                        Case 2
                                            drInf.Item("texto35") = "Zona: Recogida"
                                        Case 3
                                            drInf.Item("texto35") = "Zona: A Domicilio"
                                        Case 4
                                            drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                    End Select

                                Else
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                End If

                                If dtrVentas.Item("Zona_Venta") = 0 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Cobro Parcial"
                                End If

                                If dtrVentas.Item("Zona_Venta") = -1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Caja Rapida"
                                End If

                                ' The component is added only after all its columns are set,
                                ' including the zone label chosen above.
                                dtInf.Rows.Add(drInf)

                            Else
                                ' Setting fin also ends this pass without adding a row for the
                                ' current line. The outer loop handles that line next.
                                fin = True
                            End If


                        End While
                    End If


                Else
                    ''''''''''''''''''''''''''''''''''''ROW FAMILIA
                    drInf = dtInf.NewRow

                    ' Family rows have no product key of their own: texto21 comes from
                    ' obtenerNomFamilia and texto22 from the last menu parent's code.
                    drInf.Item("texto21") = obtenerNomFamilia(bd, dtrVentas.Item("codigo"), codigoProducto, dtrVentas.Item("orden"))
                    drInf.Item("texto22") = codigoProducto
                    ' The orden passed to obtenerNomFamilia above is always 0 here, because the
                    ' outer test admits only orden 0 lines to either branch. Until a menu parent
                    ' has been read in this call, codigoProducto has no value, and that is what
                    ' family rows receive.
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    ' The family branch builds a second new row rather than using the one made at
                    ' the top of the pass. Only this second row is added.
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    ' Family rows follow the same tax rule as parents. With impuestoincluido
                    ' False, detImpuesto is added to Numerico2, but it is never added to
                    ' numerico15.
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If

                    drInf.Item("numerico10") = dtrVentas.Item("precio")

                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    ' Like parents, family rows take cost and list price from the joined productos
                    ' row. In this section, components are the only rows without numerico15.
                    drInf.Item("numerico14") = dtrVentas.Item("pcoste")
                    drInf.Item("numerico11") = dtrVentas.Item("pPrecio")


                    ' Example: precio 4, detDescuento 0, detRecargo 0, pcoste 1.5 and unidades 2
                    ' give numerico15 4 - 3 = 1.
                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades"))


                    ' Family rows never update productoAnterior or codigoProducto. Components that
                    ' follow a later menu still take that menu's values.
                    dtInf.Rows.Add(drInf)

                End If


            End If

        End While

        ' Closed before strSql and dtrVentas are reused for the next query.
        dtrVentas.Close()

        ''''''''''''''''''''''''''''''''''''''''HISTORICO VENTAS''''''''''''''''''''''''''''
        strSql = "Select detalle_factura.*,
                         cabecera_Factura.*,
                         cabecera_Factura.recargo as recargo,
                         cabecera_Factura.descuento as descuento,
                         detalle_factura.Descuento as detDescuento,
                         detalle_factura.impuesto as detImpuesto,
                         detalle_factura.Recargo as detRecargo
                         from detalle_Factura,cabecera_factura
                         where detalle_factura.num_factura= cabecera_Factura.numero 
                         and cabecera_factura.fechaventa between#" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                         and detalle_factura.codigo =-99 order by num_factura,indice"
        ' This query does not join productos, so it has no pCoste or pPrecio columns. Cost and
        ' list price are written as 0, and the margin is the net amount alone.
        dtrVentas = bd.ConsultaBD_DataTableReader(strSql)


        ' The previous loop can only finish with fin False, so this first test calls Read and the
        ' first -99 line is processed normally.
        While fin OrElse dtrVentas.Read

            drInf = dtInf.NewRow
            fin = False

            '''ROW PADRE '''
            If dtrVentas.Item("orden") = 0 Then


                ' Every line in this query has codigo -99. A menu parent here therefore stores -99
                ' in texto22, in texto23 and in codigoProducto for the rows that follow.
                If dtrVentas.Item("Menu") = -1 Then

                    drInf.Item("texto21") = dtrVentas.Item("producto")
                    drInf.Item("texto22") = dtrVentas.Item("codigo")
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If


                    drInf.Item("numerico10") = dtrVentas.Item("precio")
                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    ' Zero because this query has no product cost columns.
                    drInf.Item("numerico14") = 0
                    drInf.Item("numerico11") = 0

                    ' numerico15 here is the net line amount with nothing subtracted. Example:
                    ' precio 5, detDescuento 0.5 and detRecargo 0 give 4.5.
                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo"))

                    dtInf.Rows.Add(drInf)

                    productoAnterior = dtrVentas.Item("producto")
                    codigoProducto = dtrVentas.Item("codigo")

                    ''''''''''''''''''TRATAMIENTO HIJOS MENÚ''''''''''''''''''''
                    If fin = False Then
                        fin = False
                        ' The where clause filters every line to codigo -99. A menu parent read
                        ' here is followed only by components that also carry -99, because other
                        ' components are not in this reader.
                        While fin = False AndAlso dtrVentas.Read = True

                            If dtrVentas.Item("orden") > 0 Then

                                drInf = dtInf.NewRow

                                drInf.Item("texto21") = productoAnterior
                                drInf.Item("texto22") = codigoProducto
                                drInf.Item("texto23") = dtrVentas.Item("codigo")
                                drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                                drInf.Item("Numerico1") = 0
                                drInf.Item("Numerico2") = dtrVentas.Item("precio")
                                drInf.Item("numerico10") = dtrVentas.Item("precio")
                                drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                                drInf.Item("numerico5") = dtrVentas.Item("descuento")
                                drInf.Item("numerico6") = dtrVentas.Item("recargo")
                                drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                drInf.Item("numerico14") = 0
                                drInf.Item("numerico11") = 0


                                If modoCaja = 1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                                    Select Case dtrVentas.Item("modoventa")
                                        Case 0
                                            drInf.Item("texto35") = "Zona: Local"
                                        Case 1
                                            drInf.Item("texto35") = "Zona: Llevar"
                                        Case 2
                                            drInf.Item("texto35") = "Zona: Recogida"
                                        Case 3
                                            drInf.Item("texto35") = "Zona: A Domicilio"
                                        Case 4
                                            drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                    End Select

                                Else
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                End If

                                If dtrVentas.Item("Zona_Venta") = 0 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Cobro Parcial"
                                End If

                                If dtrVentas.Item("Zona_Venta") = -1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Caja Rapida"
                                End If
                                dtInf.Rows.Add(drInf)

                            Else
                                fin = True
                            End If


                        End While
                    End If


                Else
                    ''''''''''''''''''''''''''''''''''''ROW FAMILIA
                    drInf = dtInf.NewRow

                    ' Every family row in this section passes -99 as the line code to
                    ' obtenerNomFamilia.
                    drInf.Item("texto21") = obtenerNomFamilia(bd, dtrVentas.Item("codigo"), codigoProducto, dtrVentas.Item("orden"))
                    drInf.Item("texto22") = codigoProducto
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If

                    drInf.Item("numerico10") = dtrVentas.Item("precio")

                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    drInf.Item("numerico14") = 0
                    drInf.Item("numerico11") = 0

                    ' Margin without cost: precio 10, detDescuento 1, detRecargo 0.5 gives 9.5.
                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo"))
                    ' A -99 family line is added immediately and leaves codigoProducto unchanged.
                    dtInf.Rows.Add(drInf)

                End If


            End If

        End While
        dtrVentas.Close()


        ''''''''''''''''''''''''''''''''''''''''FIN HISTORICO VENTAS''''''''''''''''''''''''


        ''''''''''''''''''''''''''''''''''''''''''''''' TICKETS  ''''''''''''''''''''''''''''''''''''''''''''''''''
        strSql = "Select detalle_boleta.*,
                         cabecera_boleta.*,
                         cabecera_boleta.recargo as recargo,
                         cabecera_boleta.descuento as descuento,
                         detalle_boleta.Descuento as detDescuento,
                         detalle_boleta.Recargo as detRecargo,
                         detalle_boleta.impuesto as detImpuesto,
                         productos.coste as pCoste,
                         productos.precio as pPrecio
                         from detalle_boleta,cabecera_boleta,productos
                         where detalle_boleta.num_factura= cabecera_boleta.numero 
                         and cabecera_boleta.fechaventa between#" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                         and detalle_boleta.codigo like productos.codigo order by num_factura,indice"
        ' Same shape as the invoice query, over detalle_boleta and cabecera_boleta.
        dtrVentas = bd.ConsultaBD_DataTableReader(strSql)


        ' Ticket rows go into the same dtInf after the invoice rows. No column set on a row
        ' records which kind of document it came from.
        While fin OrElse dtrVentas.Read

            drInf = dtInf.NewRow
            fin = False

            '''ROW PADRE '''
            If dtrVentas.Item("orden") = 0 Then


                If dtrVentas.Item("Menu") = -1 Then

                    drInf.Item("texto21") = dtrVentas.Item("producto")
                    drInf.Item("texto22") = dtrVentas.Item("codigo")
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If

                    drInf.Item("numerico10") = dtrVentas.Item("precio")

                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    drInf.Item("numerico14") = dtrVentas.Item("pcoste")
                    drInf.Item("numerico11") = dtrVentas.Item("pPrecio")

                    ' Example: precio 8, detDescuento 0, detRecargo 1, pcoste 2 and unidades 4
                    ' give numerico15 9 - 8 = 1.
                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades"))

                    dtInf.Rows.Add(drInf)

                    productoAnterior = dtrVentas.Item("producto")
                    codigoProducto = dtrVentas.Item("codigo")

                    ''''''''''''''''''TRATAMIENTO HIJOS MENÚ''''''''''''''''''''
                    If fin = False Then
                        fin = False
                        ' This uses the same handoff as the invoice section. Once a line with
                        ' orden 0 or below is met, fin stops further reads until the outer loop
                        ' takes that line.
                        While fin = False AndAlso dtrVentas.Read = True

                            If dtrVentas.Item("orden") > 0 Then

                                drInf = dtInf.NewRow

                                drInf.Item("texto21") = productoAnterior
                                drInf.Item("texto22") = codigoProducto
                                drInf.Item("texto23") = dtrVentas.Item("codigo")
                                drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                                drInf.Item("Numerico1") = 0
                                drInf.Item("Numerico2") = dtrVentas.Item("precio")
                                drInf.Item("numerico10") = dtrVentas.Item("precio")
                                drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                                drInf.Item("numerico5") = dtrVentas.Item("descuento")
                                drInf.Item("numerico6") = dtrVentas.Item("recargo")
                                drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                drInf.Item("numerico14") = dtrVentas.Item("pcoste")
                                drInf.Item("numerico11") = dtrVentas.Item("pPrecio")


                                If modoCaja = 1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                                    Select Case dtrVentas.Item("modoventa")
                                        Case 0
                                            drInf.Item("texto35") = "Zona: Local"
                                        Case 1
                                            drInf.Item("texto35") = "Zona: Llevar"
                                        Case 2
                                            drInf.Item("texto35") = "Zona: Recogida"
                                        Case 3
                                            drInf.Item("texto35") = "Zona: A Domicilio"
                                        Case 4
                                            drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                    End Select

                                Else
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                End If

                                If dtrVentas.Item("Zona_Venta") = 0 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Cobro Parcial"
                                End If

                                If dtrVentas.Item("Zona_Venta") = -1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Caja Rapida"
                                End If
                                dtInf.Rows.Add(drInf)

                            Else
                                fin = True
                            End If


                        End While
                    End If


                Else
                    ''''''''''''''''''''''''''''''''''''ROW FAMILIA
                    drInf = dtInf.NewRow

                    ' If no ticket menu parent has been read yet, codigoProducto still holds the
                    ' code of the last menu parent from an earlier section.
                    drInf.Item("texto21") = obtenerNomFamilia(bd, dtrVentas.Item("codigo"), codigoProducto, dtrVentas.Item("orden"))
                    drInf.Item("texto22") = codigoProducto
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If

                    drInf.Item("numerico10") = dtrVentas.Item("precio")

                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    drInf.Item("numerico14") = dtrVentas.Item("pcoste")
                    drInf.Item("numerico11") = dtrVentas.Item("pPrecio")

                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades"))
                    dtInf.Rows.Add(drInf)

                End If


            End If

        End While
        dtrVentas.Close()
        ''''''''''''''''''''''''''''''''''''''''''''' FINAL TICKETS  '''''''''''''''''''''''''''''''''''''''''''''''''

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''' HISTORICO  TICKETS  ''''''''''''''''''''''''''''''''''


        strSql = "Select detalle_boleta.*,
                         cabecera_boleta.*,
                         cabecera_boleta.recargo as recargo,
                         cabecera_boleta.descuento as descuento,
                         detalle_boleta.Descuento as detDescuento,
                        detalle_boleta.impuesto as detImpuesto,
                         detalle_boleta.Recargo as detRecargo
                         from detalle_boleta,cabecera_boleta
                         where detalle_boleta.num_factura= cabecera_boleta.numero 
                         and cabecera_boleta.fechaventa between#" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                         and detalle_boleta.codigo =-99 order by num_factura,indice"
        ' Ticket lines with codigo -99, again read without productos, so cost and list price are 0
        ' below.
        dtrVentas = bd.ConsultaBD_DataTableReader(strSql)

        ' Ticket lines with codigo -99 are handled like the -99 invoice lines. Their components
        ' can also only carry -99.
        While fin OrElse dtrVentas.Read

            drInf = dtInf.NewRow
            fin = False

            '''ROW PADRE '''
            If dtrVentas.Item("orden") = 0 Then


                If dtrVentas.Item("Menu") = -1 Then

                    drInf.Item("texto21") = dtrVentas.Item("producto")
                    drInf.Item("texto22") = dtrVentas.Item("codigo")
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If

                    drInf.Item("numerico10") = dtrVentas.Item("precio")

                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    drInf.Item("numerico14") = 0
                    drInf.Item("numerico11") = 0


                    ' The cost term is multiplied by 0, so numerico15 equals precio - detDescuento
                    ' + detRecargo, the same as the other -99 branches that omit the term.
                    ' Example: precio 6, detDescuento 1 and detRecargo 0 give 5.
                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")) - (0 * dtrVentas.Item("unidades"))

                    dtInf.Rows.Add(drInf)

                    productoAnterior = dtrVentas.Item("producto")
                    codigoProducto = dtrVentas.Item("codigo")

                    ''''''''''''''''''TRATAMIENTO HIJOS MENÚ''''''''''''''''''''
                    If fin = False Then
                        fin = False
                        While fin = False AndAlso dtrVentas.Read = True

                            If dtrVentas.Item("orden") > 0 Then

                                drInf = dtInf.NewRow

                                drInf.Item("texto21") = productoAnterior
                                drInf.Item("texto22") = codigoProducto
                                drInf.Item("texto23") = dtrVentas.Item("codigo")
                                drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                                drInf.Item("Numerico1") = 0
                                drInf.Item("Numerico2") = dtrVentas.Item("precio")
                                drInf.Item("numerico10") = dtrVentas.Item("precio")
                                drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                                drInf.Item("numerico5") = dtrVentas.Item("descuento")
                                drInf.Item("numerico6") = dtrVentas.Item("recargo")
                                drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                drInf.Item("numerico14") = 0
                                drInf.Item("numerico11") = 0


                                If modoCaja = 1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                                    Select Case dtrVentas.Item("modoventa")
                                        Case 0
                                            drInf.Item("texto35") = "Zona: Local"
                                        Case 1
                                            drInf.Item("texto35") = "Zona: Llevar"
                                        Case 2
                                            drInf.Item("texto35") = "Zona: Recogida"
                                        Case 3
                                            drInf.Item("texto35") = "Zona: A Domicilio"
                                        Case 4
                                            drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                    End Select

                                Else
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                End If

                                If dtrVentas.Item("Zona_Venta") = 0 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Cobro Parcial"
                                End If

                                If dtrVentas.Item("Zona_Venta") = -1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Caja Rapida"
                                End If
                                dtInf.Rows.Add(drInf)

                            Else
                                fin = True
                            End If


                        End While
                    End If


                Else
                    ''''''''''''''''''''''''''''''''''''ROW FAMILIA
                    drInf = dtInf.NewRow

                    ' As in the other -99 section, the code passed here is always -99.
                    drInf.Item("texto21") = obtenerNomFamilia(bd, dtrVentas.Item("codigo"), codigoProducto, dtrVentas.Item("orden"))
                    drInf.Item("texto22") = codigoProducto
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    If dtrVentas.Item("impuestoincluido") = False Then
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto")
                    Else
                        drInf.Item("Numerico2") = dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")
                    End If

                    drInf.Item("numerico10") = dtrVentas.Item("precio")

                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("modoventa")
                        Select Case dtrVentas.Item("modoventa")
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If
                    drInf.Item("numerico14") = 0
                    drInf.Item("numerico11") = 0

                    drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo"))


                    dtInf.Rows.Add(drInf)

                End If


            End If

        End While
        dtrVentas.Close()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''' FINAL HISTORICO TICKETS  '''''''''''''''''''''''''''''''


        ''''''''''''''''''''''''''''''''''''''''''''''  ABONOS  '''''''''''''''''''''''''''''''''''''''''''''''''''
        strSql = "Select detalle_abono.*,
                         cabecera_abono.*,
                         cabecera_abono.recargo as recargo,
                         cabecera_abono.descuento as descuento,
                         detalle_abono.Descuento as detDescuento,
                         detalle_abono.Recargo as detRecargo,
                         detalle_abono.impuesto as detImpuesto,
                         productos.coste as pCoste,
                         productos.precio as pPrecio
                         from detalle_abono,cabecera_abono,productos
                         where detalle_abono.num_abono= cabecera_abono.numero 
                         and cabecera_abono.fechaventa between#" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                         and detalle_abono.codigo like productos.codigo order by num_abono,indice"
        ' Credit note lines join on num_abono instead of num_factura; the rest follows the invoice
        ' query.
        dtrVentas = bd.ConsultaBD_DataTableReader(strSql)

        ' Credit notes are appended last. Unlike the other sections, their parent and family
        ' amounts depend on the sign of precio.
        While fin OrElse dtrVentas.Read

            drInf = dtInf.NewRow
            fin = False

            '''ROW PADRE '''
            If dtrVentas.Item("orden") = 0 Then


                If dtrVentas.Item("Menu") = -1 Then

                    drInf.Item("texto21") = dtrVentas.Item("producto")
                    drInf.Item("texto22") = dtrVentas.Item("codigo")
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    ' Numerico2 is not set here. It is written inside the precio test below,
                    ' together with cost, list price and margin.
                    drInf.Item("Numerico1") = 0
                    drInf.Item("numerico10") = dtrVentas.Item("precio")
                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        ' A null modoventa counts as 0, so such credit notes are labelled Local.
                        ' Only the credit note branches map a null modoventa.
                        Dim modoVenta As Integer = IIf(IsDBNull(dtrVentas.Item("modoventa")), 0, dtrVentas.Item("modoventa"))
                        ' numerico22 therefore holds 0, not a null, for credit notes that have no
                        ' modoventa.
                        drInf.Item("numerico22") = modoVenta
                        Select Case modoVenta
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If

                    ' A precio above 0 is booked like a sale. A precio of 0 or below flips the
                    ' signs: cost and list price are negated, the discount is added back, and the
                    ' surcharge and tax are subtracted.
                    If dtrVentas.Item("precio") > 0 Then
                        ' Example: precio 10, detDescuento 1, detRecargo 0.5, detImpuesto 2.1,
                        ' pcoste 2 and unidades 3 give Numerico2 11.6, or 9.5 with tax included,
                        ' and numerico15 3.5, just as for an invoice line.
                        drInf.Item("numerico14") = dtrVentas.Item("pcoste") 'modificado 24/02/14
                        drInf.Item("numerico11") = dtrVentas.Item("pPrecio") 'modificado 24/02/14
                        If dtrVentas.Item("impuestoincluido") = False Then
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto"))
                        Else
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo"))
                        End If

                        drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades")) ''modificado 24/02/14
                    Else
                        ' Example with precio -10, detDescuento 1, detRecargo 0.5, detImpuesto
                        ' 2.1: Numerico2 is -10 + 1 - 0.5 - 2.1 = -11.6 with tax excluded, or -9.5
                        ' with tax included. With pcoste 2 and unidades 3, numerico15 is -9.5 - 6
                        ' = -15.5.
                        drInf.Item("numerico14") = -(dtrVentas.Item("pcoste"))
                        ' A precio of exactly 0 also takes this branch, so a zero-priced credit
                        ' line gets negated cost and list price. Example: pcoste 2 gives
                        ' numerico14 -2.
                        drInf.Item("numerico11") = -(dtrVentas.Item("pPrecio"))
                        If dtrVentas.Item("impuestoincluido") = False Then
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") + dtrVentas.Item("detDescuento") - dtrVentas.Item("detRecargo") - dtrVentas.Item("detImpuesto"))
                        Else
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") + dtrVentas.Item("detDescuento") - dtrVentas.Item("detRecargo"))
                        End If
                        drInf.Item("numerico15") = (dtrVentas.Item("precio") + dtrVentas.Item("detDescuento") - dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades")) ''modificado 24/02/14

                    End If

                    ' The parent is added after the sign test, so whichever branch ran has already
                    ' filled Numerico2, numerico14, numerico11 and numerico15.
                    dtInf.Rows.Add(drInf)

                    productoAnterior = dtrVentas.Item("producto")
                    codigoProducto = dtrVentas.Item("codigo")

                    ''''''''''''''''''TRATAMIENTO HIJOS MENÚ''''''''''''''''''''
                    If fin = False Then
                        fin = False
                        While fin = False AndAlso dtrVentas.Read = True

                            If dtrVentas.Item("orden") > 0 Then

                                drInf = dtInf.NewRow

                                drInf.Item("texto21") = productoAnterior
                                drInf.Item("texto22") = codigoProducto
                                drInf.Item("texto23") = dtrVentas.Item("codigo")
                                drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                                drInf.Item("Numerico1") = 0
                                ' Credit note components are copied as stored, with no sign
                                ' handling.
                                drInf.Item("Numerico2") = dtrVentas.Item("precio")
                                drInf.Item("numerico10") = dtrVentas.Item("precio")
                                drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                                drInf.Item("numerico5") = dtrVentas.Item("descuento")
                                drInf.Item("numerico6") = dtrVentas.Item("recargo")
                                drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                ' Components copy pcoste and pPrecio unchanged, so the parent's
                                ' cost is negated when its precio is 0 or below while its
                                ' components' cost is not.
                                drInf.Item("numerico14") = dtrVentas.Item("pcoste")
                                drInf.Item("numerico11") = dtrVentas.Item("pPrecio")

                                If modoCaja = 1 Then
                                    Dim modoVenta As Integer = IIf(IsDBNull(dtrVentas.Item("modoventa")), 0, dtrVentas.Item("modoventa"))
                                    drInf.Item("numerico22") = modoVenta

                                    Select Case modoVenta
                                        Case 0
                                            drInf.Item("texto35") = "Zona: Local"
                                        Case 1
                                            drInf.Item("texto35") = "Zona: Llevar"
                                        Case 2
                                            drInf.Item("texto35") = "Zona: Recogida"
                                        Case 3
                                            drInf.Item("texto35") = "Zona: A Domicilio"
                                        Case 4
                                            drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                    End Select

                                Else
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                                End If

                                If dtrVentas.Item("Zona_Venta") = 0 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Cobro Parcial"
                                End If

                                If dtrVentas.Item("Zona_Venta") = -1 Then
                                    drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                                    drInf.Item("texto35") = "Zona: Caja Rapida"
                                End If
                                dtInf.Rows.Add(drInf)

                            Else
                                fin = True
                            End If


                        End While
                    End If


                Else
                    ''''''''''''''''''''''''''''''''''''ROW FAMILIA
                    drInf = dtInf.NewRow

                    drInf.Item("texto21") = obtenerNomFamilia(bd, dtrVentas.Item("codigo"), codigoProducto, dtrVentas.Item("orden"))
                    drInf.Item("texto22") = codigoProducto
                    drInf.Item("texto23") = dtrVentas.Item("codigo")
                    drInf.Item("Texto5") = "      " & dtrVentas.Item("producto")

                    drInf.Item("Numerico1") = 0
                    ' As with credit-note parents, Numerico2 is left to the precio test below.
                    drInf.Item("numerico10") = dtrVentas.Item("precio")

                    drInf.Item("Numerico3") = dtrVentas.Item("unidades")
                    drInf.Item("numerico5") = dtrVentas.Item("detDescuento")
                    drInf.Item("numerico6") = dtrVentas.Item("detRecargo")


                    If modoCaja = 1 Then
                        Dim modoVenta As Integer = IIf(IsDBNull(dtrVentas.Item("modoventa")), 0, dtrVentas.Item("modoventa"))
                        drInf.Item("numerico22") = modoVenta
                        Select Case modoVenta
                            Case 0
                                drInf.Item("texto35") = "Zona: Local"
                            Case 1
                                drInf.Item("texto35") = "Zona: Llevar"
                            Case 2
                                drInf.Item("texto35") = "Zona: Recogida"
                            Case 3
                                drInf.Item("texto35") = "Zona: A Domicilio"
                            Case 4
                                drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                        End Select

                    Else
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: " & obtenerNombreZona(bd, dtrVentas.Item("Zona_Venta"))
                    End If

                    If dtrVentas.Item("Zona_Venta") = 0 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Cobro Parcial"
                    End If

                    If dtrVentas.Item("Zona_Venta") = -1 Then
                        drInf.Item("numerico22") = dtrVentas.Item("Zona_Venta")
                        drInf.Item("texto35") = "Zona: Caja Rapida"
                    End If

                    ' Family credit lines use the parent's sign rule. Example: precio -4,
                    ' detDescuento 0, detRecargo 0 and impuestoincluido True give Numerico2 -4.
                    If dtrVentas.Item("precio") > 0 Then

                        drInf.Item("numerico14") = dtrVentas.Item("pcoste") 'modificado 24/02/14
                        drInf.Item("numerico11") = dtrVentas.Item("pPrecio") 'modificado 24/02/14
                        If dtrVentas.Item("impuestoincluido") = False Then
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo") + dtrVentas.Item("detImpuesto"))
                        Else
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo"))
                        End If

                        drInf.Item("numerico15") = (dtrVentas.Item("precio") - dtrVentas.Item("detDescuento") + dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades")) ''modificado 24/02/14
                    Else
                        drInf.Item("numerico14") = -(dtrVentas.Item("pcoste"))
                        drInf.Item("numerico11") = -(dtrVentas.Item("pPrecio"))
                        If dtrVentas.Item("impuestoincluido") = False Then
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") + dtrVentas.Item("detDescuento") - dtrVentas.Item("detRecargo") - dtrVentas.Item("detImpuesto"))
                        Else
                            drInf.Item("Numerico2") = (dtrVentas.Item("precio") + dtrVentas.Item("detDescuento") - dtrVentas.Item("detRecargo"))
                        End If
                        drInf.Item("numerico15") = (dtrVentas.Item("precio") + dtrVentas.Item("detDescuento") - dtrVentas.Item("detRecargo")) - (dtrVentas.Item("pcoste") * dtrVentas.Item("unidades")) ''modificado 24/02/14

                    End If

                    ' The family row is added only after the sign test has set its amounts.
                    dtInf.Rows.Add(drInf)

                End If


            End If

        End While
        ' The last reader is closed before dtInf is written back through the adapter.
        dtrVentas.Close()


        ' Sends only the rows added since Fill. This must run before the update statements below,
        ' which act on the database table and would miss rows still held only in dtInf.
        odaInf.Update(dtInf)

        ' Quotes are doubled so a name or address containing an apostrophe stays a valid SQL
        ' literal. These updates have no where clause, so they stamp every row in informes,
        ' including any written by the migrated-data call.
        bdInformes.GrabacionBD("update informes set texto8= '" & Replace(Emp_Nombre, "'", "''") & "',                     TEXTO9= '" & Replace(Emp_Dir, "'", "''") & "'")

        ' ToUpper makes the check case-insensitive. Any language other than CASTELLANO gets its
        ' labels through traducirTexto, with quotes escaped as above. The range written is always
        ' this call's desde and hasta, replacing any range text already on the rows.
        ' ToShortDateString follows the current culture.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            ' traducirTexto receives bd and the Spanish label. Its result is placed before the
            ' short date, separated by one space.
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            ' Each label is a separate update over all rows, so informes is rewritten once more
            ' for each of these three statements.
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            ' texto17 holds only the title, with no date.
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(traducirTexto(bd, "Ventas X Zonas Totalizado Por Productos"), "'", "''") & "'")
        Else
            ' These literals contain no quotes, so no escaping is needed.
            bdInformes.GrabacionBD("update informes set texto14='" & "Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & "Hasta " & hasta.ToShortDateString & "'")
            ' The title is the same text that the other branch passes to traducirTexto.
            bdInformes.GrabacionBD("update informes set texto17='" & "Ventas X Zonas Totalizado Por Productos" & "'")
        End If


    End Sub

End Class
