' Builds the sales-by-section report in the reports database. It clears informes, lets the
' migration lister add its rows when the range reaches back to the migration date, and loads that
' table into an adapter. It then turns invoice lines from both invoice table pairs, voided
' invoices (only when list_completo is set) and credit-note lines into rows, while keeping running
' totals by sale type. Aggregate queries supply opening cash, unpaid sales, collected debts,
' expenses and withdrawals. After the adapter inserts the new rows, UPDATE statements stamp the
' totals onto every informes row, and the cash summary lines go into subinformes.
Imports Utilidades
Partial Public Class Listados_Estadisticas

    ''' <summary>
    ''' Reads desde, hasta, tiendaSel, tipo_Programa, impuestoincluido, migracion and list_completo
    ''' from the class, so they must be set before the call. The local accumulators carry on across
    ''' every query pass below. Sales add to them and credit notes subtract from them, so their
    ''' final values are only meaningful after the last pass.
    ''' </summary>
    Private Sub CrearListadoVentasXSecciones()
        Dim consulta As String = ""
        Dim Reader1, reader2 As DataTableReader
        Dim cajaInicial As Double = 0
        Dim ventasclientes As Long = 0
        Dim ventaNoCobradas As Double = 0
        Dim DeudasCobradas As Double = 0
        Dim gastosDia As Double = 0
        Dim retiradasdia As Double = 0
        Dim ventasDeposito As Double = 0
        Dim ventasCajaprendas As Double = 0
        Dim sumaUnidades As Double = 0
        Dim ventasPrendas As Double = 0
        Dim ventaGastos As Double = 0
        Dim ventasSpa As Double = 0
        Dim ventasPackSpa As Double = 0
        ' Single quotes are doubled so a store name stays inside its SQL string literal: O'Neil
        ' becomes O''Neil. Every store filter below uses this value, while the "Tienda = " caption
        ' uses the raw tiendaSel.
        Dim tiendaFiltro As String = Replace(tiendaSel, "'", "''")

        ' The table is emptied before the migration lister runs and before Fill. Otherwise rows
        ' from an earlier run would be loaded and would receive this run's totals.
        bdInformes.GrabacionBD("Delete from informes")

        ' The second lister is built with the same connections, dates and store, plus a final -1.
        ' It only fills its part when continuar is set after construction. Its rows land in
        ' informes before the Fill below.
        If HaMigrado Then
            If desde <= fechaMigracion Then
                Dim objlisTPV As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, desde, hasta, list_completo, tiendaSel, -1)
                If objlisTPV.continuar Then
                    objlisTPV.CrearListadoVentasXSecciones()
                End If
            End If
        End If

        Dim informes As New DataTable
        ' The command builder derives the INSERT from "Select * from informes";
        ' GetInsertCommand(True) names its parameters after the columns.
        Dim OleDbData_informes As New System.Data.OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb_informes As Data.OleDb.OleDbCommandBuilder
        cb_informes = New System.Data.OleDb.OleDbCommandBuilder(OleDbData_informes)
        OleDbData_informes.InsertCommand = cb_informes.GetInsertCommand(True)
        ' Fill loads any rows the migration lister wrote. They come back Unchanged, so the later
        ' Update does not insert them again, yet the final UPDATE statements still reach them.
        OleDbData_informes.Fill(informes)

        ' Opening cash is only read for a single-day report. For a range, cajaInicial stays 0, so
        ' numerico10 is 0 and no "Caja Inicial:" line is written.
        If desde = hasta Then
            'RECOGER CAJA INICIAL del dia
            consulta = "Select empleados.nombre & ' ' & empleados.apellidos as nomEmpleado, " &
            "        caja_inicial.importe  " &
            " from caja_inicial inner join empleados on caja_inicial.empleado = empleados.codigo " &
            " where caja_inicial.fecha = #" & Format(desde, formatoFecha) & "# "
            ' like '%name' matches any tienda value that ends with the selected store name.
            If tiendaSel <> "" Then consulta &= "and caja_inicial.tienda like '%" & tiendaFiltro & "'"

            Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
            ' Only the first matching row is read; with no row, cajaInicial keeps 0.
            If Reader1.Read Then cajaInicial = Reader1("importe")

        End If

        ' Holds the last invoice number seen, so ventasclientes counts each invoice once. This
        ' relies on the queries being ordered by numero, which keeps an invoice's lines together.
        ' The value is not reset before the second invoice pass.
        Dim facturaAnterior As Long = 0
        consulta = "Select cabecera_factura.fechaventa, " &
        "       cabecera_factura.numero, " &
        "       clientes.nombre & ' ' & clientes.apellidos as nomCliente, " &
        "       cabecera_factura.pago, " &
        "       cabecera_factura.empleado, " &
        "       formapago.nombre as nomFormaPago, " &
        " Detalle_Factura.Codigo, " &
        " Detalle_Factura.Producto, " &
        " Detalle_Factura.Unidades, " &
        " Detalle_Factura.Precio, " &
        " Detalle_Factura.Impuesto, " &
        " Detalle_Factura.Impuesto_2, " &
        " Detalle_Factura.TipoImpuesto, " &
        " Detalle_Factura.codEmpleado, " &
        " Detalle_Factura.NombreEmpleado, "
        ' codproductotextil is only selected for TALLACOLOR or ZAPATERIA program types. The cost
        ' lookups that read it are guarded by the same test, so other types never touch the
        ' column.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then consulta &= " detalle_factura.codproductotextil, "
        consulta &= " Detalle_Factura.Tipo_Venta " &
     " FROM (formapago INNER JOIN (cabecera_factura LEFT JOIN clientes On cabecera_factura.cliente = clientes.codigo) On formapago.codigo = cabecera_factura.pago) " &
     " INNER Join Detalle_Factura On cabecera_factura.Numero = Detalle_Factura.Num_Factura " &
     " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' The store filter is applied to the invoice header, the payment method and the client
        ' tables alike.
        If tiendaSel <> "" Then consulta &= " and cabecera_factura.tienda like '%" & tiendaFiltro & "' and formapago.tienda like '%" & tiendaFiltro & "' and clientes.tienda like '%" & tiendaFiltro & "'"
        consulta &= " order by cabecera_factura.numero"
        Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
        While Reader1.Read
            ' One increment per change of invoice number. For example, lines for invoices 10, 10,
            ' 11 add 2 to ventasclientes.
            If facturaAnterior <> Reader1("numero") Then
                facturaAnterior = Reader1("numero")
                ventasclientes = ventasclientes + 1
            End If

            ' Lines with codigo 2 and tipo_venta "S" only add their precio to ventasDeposito,
            ' which feeds the cash summary; they get no report row. VB's And evaluates both
            ' comparisons.
            If Reader1("codigo") = 2 And Reader1("tipo_venta") = "S" Then 'VENTA DEL SALDO
                ventasDeposito = ventasDeposito + Reader1("precio")
            Else

                ' Each remaining line becomes one report row. TEXTO35, TEXTO34, Fecha1 and fecha2
                ' repeat on every row; fecha3, numerico1 and texto10 identify the invoice.
                Dim rowinforme As DataRow = informes.NewRow
                rowinforme("TEXTO35") = Emp_Nombre
                rowinforme("TEXTO34") = espacio
                If migracion Then rowinforme("texto33") = "Tienda = " & tiendaSel


                rowinforme("Fecha1") = desde
                rowinforme("fecha2") = hasta
                rowinforme("fecha3") = Reader1("fechaventa")
                rowinforme("numerico1") = Reader1("Numero")
                rowinforme("texto10") = Reader1("Numero")
                rowinforme("texto2") = Reader1("nomCliente")


                rowinforme("texto3") = Reader1("producto")
                rowinforme("texto7") = Reader1("NombreEmpleado")
                rowinforme("texto4") = Reader1("nomFormaPago")
                ' A null tipo_venta becomes "", which leaves texto23 empty. "TR" in any letter
                ' case gets a fixed gift-card label. Any other type is looked up through
                ' ObtenerSeccionxItem with the item code and type.
                Dim tipoventa As String = IIf(IsDBNull(Reader1("tipo_venta")), "", Reader1("tipo_venta"))
                If tipoventa.Length > 0 Then
                    If tipoventa.ToUpper = "TR" Then
                        rowinforme("texto23") = "TARJETA REGALO"
                    Else
                        rowinforme("texto23") = (Principal.ObtenerSeccionxItem(DataConnection, Reader1("codigo"), Reader1("tipo_venta")))
                    End If
                End If
                ' When prices include tax, the net amount is precio minus both taxes. For example,
                ' precio 121, impuesto 21, impuesto_2 0 gives numerico2 100 and numerico3 21.
                ' Otherwise precio is already net and the taxes are stored alongside it.
                If impuestoincluido Then
                    rowinforme("numerico2") = Reader1("precio") - (Reader1("impuesto") + Reader1("impuesto_2"))
                    rowinforme("numerico3") = Reader1("impuesto") + Reader1("impuesto_2")
                Else
                    rowinforme("numerico2") = Reader1("precio")
                    rowinforme("numerico3") = Reader1("impuesto") + Reader1("impuesto_2")
                End If

                ' Sorts each line's precio into a money total by sale type. Lines paid with pago 4
                ' add nothing to these money totals, but still add units for S/B/CB and cost for
                ' P.
                Select Case Reader1("tipo_venta")
                    Case "S", "B", "CB"
                        ' Lines with codigo 2 of types B and CB are left out of both the money
                        ' total and the unit count; S with codigo 2 never reaches here.
                        If Reader1("codigo") <> 2 Then
                            If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                                ventasCajaprendas = ventasCajaprendas + Reader1("precio")
                            End If
                            ' Multiplying by 1 leaves unidades unchanged, so sumaUnidades grows by
                            ' the line's units.
                            sumaUnidades = sumaUnidades + (1 * Reader1("unidades")) 'se cuenta como una unidad
                        End If

                    ' For type P, the cost is the unit cost times unidades; for example, a unit
                    ' cost of 12.5 with 3 units adds 37.5 to ventaGastos. This happens whatever
                    ' the payment method.
                    Case "P"
                        If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                            ventasPrendas = ventasPrendas + Reader1("precio")
                        End If
                        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                            ' A null textile code is passed as "-1". IIf evaluates both branches,
                            ' which works here because the column is selected for these program
                            ' types.
                            ventaGastos = ventaGastos + (Principal.obtenerCosteProdxCodigo_textil(DataConnection, Reader1("codigo"), IIf(IsDBNull(Reader1("codproductotextil")), "-1", Reader1("codproductotextil"))) * Reader1("unidades"))
                        Else
                            ventaGastos = ventaGastos + (Principal.ObtenerCosteProdXCodigo(DataConnection, Reader1("codigo")) * Reader1("unidades"))
                        End If
                    Case "F", "BF", "CBF"
                        If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                            ventasSpa = ventasSpa + Reader1("precio")
                        End If

                    Case "PSPA"
                        If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                            ventasPackSpa = ventasPackSpa + Reader1("precio")
                        End If
                End Select
                ' Sets the report group (texto22 code and texto21 caption) and rewrites texto3 for
                ' consumptions. For example, type CB with 2 units of "Massage" becomes "2 X
                ' Cons.Bono: Massage". Types in neither list, such as TR, get no group.
                Select Case Reader1("tipo_venta")
                    Case "P", "F", "S", "CB", "CBF", "CPSPA", "PSPA", "CSF"
                        rowinforme("texto22") = "2"
                        rowinforme("texto21") = "Ventas Generales"
                        If (Reader1("tipo_venta") = "CB") Or Reader1("tipo_venta") = "CBF" Then rowinforme("texto3") = Reader1("unidades") & " X " & "Cons.Bono: " & Reader1("producto")
                        If Reader1("tipo_venta") = "CPSPA" Then rowinforme("texto3") = Reader1("unidades") & " X " & "Cons.Pack Spa: " & Reader1("producto")
                        If Reader1("tipo_venta") = "PSPA" Then rowinforme("texto3") = "Pack Spa - " & Reader1("producto")
                        If Reader1("tipo_venta") = "CSF" Then rowinforme("texto3") = "Cons.Pack Servicios: " & Reader1("producto")
                    Case "B", "BF"
                        rowinforme("texto22") = "3"
                        rowinforme("texto21") = "Ventas de Bonos"
                        ' For bonus sales, texto3 is prefixed with the session count that
                        ' ObtenerNumSesionesBono returns for the invoice number.
                        rowinforme("texto3") = Principal.ObtenerNumSesionesBono(DataConnection, Reader1("Numero")) & " de - " & Reader1("producto")
                End Select
                ' This runs after the group step, so for pago 4 the deposit label replaces any
                ' texto3 set above, and both amounts are zeroed; the group labels are kept.
                If Reader1("pago") = 4 Then 'ES PAGO CON DEPOSITO
                    rowinforme("texto3") = "Cons.Deposito: " & Reader1("producto")
                    rowinforme("numerico2") = 0
                    rowinforme("numerico3") = 0
                End If

                informes.Rows.Add(rowinforme)
            End If
        End While

        ' Same processing for the second invoice table pair, feeding the same accumulators.
        ' facturaAnterior carries over from the first pass.
        consulta = "Select cabecera_factura_1.fechaventa, " &
"       cabecera_factura_1.numero, " &
"       clientes.nombre & ' ' & clientes.apellidos as nomCliente, " &
"       cabecera_factura_1.pago, " &
"       cabecera_factura_1.empleado, " &
"       formapago.nombre as nomFormaPago, " &
" Detalle_Factura_1.Codigo, " &
" Detalle_Factura_1.Producto, " &
" Detalle_Factura_1.Unidades, " &
" Detalle_Factura_1.Precio, " &
" Detalle_Factura_1.Impuesto, " &
" Detalle_Factura_1.Impuesto_2, " &
" Detalle_Factura_1.TipoImpuesto, " &
" Detalle_Factura_1.codEmpleado, " &
" Detalle_Factura_1.NombreEmpleado, "
        ' Same condition as the first pass, so the guarded cost lookups below find the column.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then consulta &= " Detalle_Factura_1.codproductotextil, "
        consulta &= " Detalle_Factura_1.Tipo_Venta " &
     " FROM (formapago INNER JOIN (cabecera_factura_1 LEFT JOIN clientes On cabecera_factura_1.cliente = clientes.codigo) On formapago.codigo = cabecera_factura_1.pago) " &
     " INNER Join Detalle_Factura_1 On cabecera_factura_1.Numero = Detalle_Factura_1.Num_Factura " &
     " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Same store filter as the first pass, applied to the _1 header, payment method and client
        ' tables.
        If tiendaSel <> "" Then consulta &= " and cabecera_factura_1.tienda like '%" & tiendaFiltro & "' and formapago.tienda like '%" & tiendaFiltro & "' and clientes.tienda like '%" & tiendaFiltro & "'"
        consulta &= " order by cabecera_factura_1.numero"

        ' Each line follows exactly the same rules as the first pass: the saldo split, the section
        ' label, the tax split, the running totals, the grouping and the deposit override.
        Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
        While Reader1.Read
            If facturaAnterior <> Reader1("numero") Then
                facturaAnterior = Reader1("numero")
                ventasclientes = ventasclientes + 1
            End If

            If Reader1("codigo") = 2 And Reader1("tipo_venta") = "S" Then 'VENTA DEL SALDO
                ventasDeposito = ventasDeposito + Reader1("precio")
            Else

                Dim rowinforme As DataRow = informes.NewRow
                rowinforme("TEXTO35") = Emp_Nombre
                rowinforme("TEXTO34") = espacio
                If migracion Then rowinforme("texto33") = "Tienda = " & tiendaSel


                rowinforme("Fecha1") = desde
                rowinforme("fecha2") = hasta
                rowinforme("fecha3") = Reader1("fechaventa")
                rowinforme("numerico1") = Reader1("Numero")
                rowinforme("texto10") = Reader1("Numero")
                rowinforme("texto2") = Reader1("nomCliente")


                rowinforme("texto3") = Reader1("producto")
                rowinforme("texto7") = Reader1("NombreEmpleado")
                rowinforme("texto4") = Reader1("nomFormaPago")
                Dim tipoventa As String = IIf(IsDBNull(Reader1("tipo_venta")), "", Reader1("tipo_venta"))
                If tipoventa.Length > 0 Then
                    If tipoventa.ToUpper = "TR" Then
                        rowinforme("texto23") = "TARJETA REGALO"
                    Else
                        rowinforme("texto23") = (Principal.ObtenerSeccionxItem(DataConnection, Reader1("codigo"), Reader1("tipo_venta")))
                    End If
                End If
                If impuestoincluido Then
                    rowinforme("numerico2") = Reader1("precio") - (Reader1("impuesto") + Reader1("impuesto_2"))
                    rowinforme("numerico3") = Reader1("impuesto") + Reader1("impuesto_2")
                Else
                    rowinforme("numerico2") = Reader1("precio")
                    rowinforme("numerico3") = Reader1("impuesto") + Reader1("impuesto_2")
                End If

                Select Case Reader1("tipo_venta")
                    Case "S", "B", "CB"
                        If Reader1("codigo") <> 2 Then
                            If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                                ventasCajaprendas = ventasCajaprendas + Reader1("precio")
                            End If
                            sumaUnidades = sumaUnidades + (1 * Reader1("unidades")) 'se cuenta como una unidad
                        End If


                    Case "P"
                        If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                            ventasPrendas = ventasPrendas + Reader1("precio")
                        End If
                        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                            ventaGastos = ventaGastos + (Principal.obtenerCosteProdxCodigo_textil(DataConnection, Reader1("codigo"), IIf(IsDBNull(Reader1("codproductotextil")), "-1", Reader1("codproductotextil"))) * Reader1("unidades"))
                        Else
                            ventaGastos = ventaGastos + (Principal.ObtenerCosteProdXCodigo(DataConnection, Reader1("codigo")) * Reader1("unidades"))
                        End If
                    Case "F", "BF", "CBF"
                        If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                            ventasSpa = ventasSpa + Reader1("precio")
                        End If
                    Case "PSPA"
                        If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                            ventasPackSpa = ventasPackSpa + Reader1("precio")
                        End If

                End Select
                Select Case Reader1("tipo_venta")
                    Case "P", "F", "S", "CB", "CBF", "CPSPA", "PSPA", "CSF"
                        rowinforme("texto22") = "2"
                        rowinforme("texto21") = "Ventas Generales"
                        If (Reader1("tipo_venta") = "CB") Or Reader1("tipo_venta") = "CBF" Then rowinforme("texto3") = Reader1("unidades") & " X " & "Cons.Bono: " & Reader1("producto")
                        If Reader1("tipo_venta") = "CPSPA" Then rowinforme("texto3") = Reader1("unidades") & " X " & "Cons.Pack Spa: " & Reader1("producto")
                        If Reader1("tipo_venta") = "PSPA" Then rowinforme("texto3") = "Pack Spa - " & Reader1("producto")
                        If Reader1("tipo_venta") = "CSF" Then rowinforme("texto3") = "Cons.Pack Servicios: " & Reader1("producto")
                    Case "B", "BF"
                        rowinforme("texto22") = "3"
                        rowinforme("texto21") = "Ventas de Bonos"
                        rowinforme("texto3") = Principal.ObtenerNumSesionesBono(DataConnection, Reader1("Numero")) & " de - " & Reader1("producto")
                End Select
                ' The deposit override again runs last, so the deposit label and zero amounts win
                ' over the texto3 set by the grouping step.
                If Reader1("pago") = 4 Then
                    rowinforme("texto3") = "Cons.Deposito: " & Reader1("producto")
                    rowinforme("numerico2") = 0
                    rowinforme("numerico3") = 0
                End If
                informes.Rows.Add(rowinforme)
            End If
        End While

        ' Only for the full listing: adds voided invoices, meaning headers with numero <= 0 or
        ' borrar = -1 that are dated in the range.
        If list_completo Then 'AQUI DAREMOS FOCO A LAS ANULACINONES Y GASTOS 
            consulta = "Select cabecera_Factura_anulaciones.fechaventa, " &
    "       cabecera_Factura_anulaciones.numero, " &
    "       clientes.nombre & ' ' & clientes.apellidos as nomCliente, " &
    "       cabecera_Factura_anulaciones.pago, " &
    "       cabecera_Factura_anulaciones.empleado, " &
    "       formapago.nombre as nomFormaPago  " &
    " from formapago inner join (cabecera_Factura_anulaciones left join clientes on cabecera_Factura_anulaciones.cliente = clientes.codigo) on cabecera_Factura_anulaciones.pago = formapago.codigo " &
    " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )   " &
    " and cabecera_Factura_anulaciones.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
            If tiendaSel <> "" Then consulta &= " and cabecera_Factura_anulaciones.tienda like '%" & tiendaFiltro & "' and formapago.tienda like '%" & tiendaFiltro & "' and clientes.tienda like '%" & tiendaFiltro & "'"
            consulta &= " order by cabecera_Factura_anulaciones.numero"
            Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
            While Reader1.Read
                ' Every voided header adds one to ventasclientes, with no check against
                ' facturaAnterior.
                ventasclientes = ventasclientes + 1
                ' The lines of each header are fetched with a separate query. The row fields come
                ' from reader2, while date, number, client, payment method and the pago 4 test
                ' come from the header in Reader1.
                consulta = "Select detalle_Factura_anulaciones.*  " &
                    " from detalle_Factura_anulaciones where num_factura = " & Reader1("numero")
                If tiendaSel <> "" Then consulta &= " and detalle_Factura_anulaciones.tienda like '%" & tiendaFiltro & "'"
                reader2 = DataConnection.ConsultaBD_DataTableReader(consulta)
                While reader2.Read

                    If reader2("codigo") = 2 And reader2("tipo_venta") = "S" Then 'VENTA DEL SALDO
                        ventasDeposito = ventasDeposito + reader2("precio")
                    Else

                        Dim rowinforme As DataRow = informes.NewRow
                        rowinforme("TEXTO35") = Emp_Nombre
                        rowinforme("TEXTO34") = espacio
                        If migracion Then rowinforme("texto33") = "Tienda = " & tiendaSel

                        rowinforme("Fecha1") = desde
                        rowinforme("fecha2") = hasta
                        rowinforme("fecha3") = Reader1("fechaventa")
                        rowinforme("numerico1") = Reader1("Numero")
                        rowinforme("texto10") = Reader1("Numero")
                        rowinforme("texto2") = Reader1("nomCliente")

                        rowinforme("texto3") = reader2("producto")
                        rowinforme("texto7") = reader2("NombreEmpleado")
                        rowinforme("texto4") = Reader1("nomFormaPago")
                        ' Unlike the invoice passes, tipo_venta is passed to the section lookup
                        ' without a null or TR check.
                        rowinforme("texto23") = (Principal.ObtenerSeccionxItem(DataConnection, reader2("codigo"), reader2("tipo_venta")))
                        If impuestoincluido Then
                            rowinforme("numerico2") = reader2("precio") - (reader2("impuesto") + reader2("impuesto_2"))
                            rowinforme("numerico3") = reader2("impuesto") + reader2("impuesto_2")
                        Else
                            rowinforme("numerico2") = reader2("precio")
                            rowinforme("numerico3") = reader2("impuesto") + reader2("impuesto_2")
                        End If

                        ' The running totals follow the same rules as the invoice passes; the pago
                        ' 4 test uses the header's payment method.
                        Select Case reader2("tipo_venta")
                            Case "S", "B", "CB"
                                If reader2("codigo") <> 2 Then
                                    If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                                        ventasCajaprendas = ventasCajaprendas + reader2("precio")
                                    End If
                                    sumaUnidades = sumaUnidades + (1 * reader2("unidades")) 'se cuenta como una unidad
                                End If
                            Case "P"
                                If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                                    ventasPrendas = ventasPrendas + reader2("precio")
                                End If
                                If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                                    ventaGastos = ventaGastos + (Principal.obtenerCosteProdxCodigo_textil(DataConnection, reader2("codigo"), IIf(IsDBNull(reader2("codproductotextil")), "-1", reader2("codproductotextil"))) * reader2("unidades"))
                                Else
                                    ventaGastos = ventaGastos + (Principal.ObtenerCosteProdXCodigo(DataConnection, reader2("codigo")) * reader2("unidades"))
                                End If
                            Case "F", "BF", "CBF"
                                If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                                    ventasSpa = ventasSpa + reader2("precio")
                                End If
                            Case "PSPA"
                                If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                                    ventasPackSpa = ventasPackSpa + reader2("precio")
                                End If
                        End Select
                        ' Only the texto3 rewrites happen here, because every voided line goes
                        ' into group 9 below.
                        Select Case reader2("tipo_venta")
                            Case "P", "F", "S", "CB", "CBF", "CPSPA", "PSPA", "CSF"
                                If (reader2("tipo_venta") = "CB") Or reader2("tipo_venta") = "CBF" Then rowinforme("texto3") = reader2("unidades") & " X " & "Cons.Bono: " & reader2("producto")
                                If reader2("tipo_venta") = "CPSPA" Then rowinforme("texto3") = reader2("unidades") & " X " & "Cons.Pack Spa: " & reader2("producto")
                                If reader2("tipo_venta") = "PSPA" Then rowinforme("texto3") = "Pack Spa - " & reader2("producto")
                                If reader2("tipo_venta") = "CSF" Then rowinforme("texto3") = "Cons.Pack Servicios: " & reader2("producto")
                            Case "B", "BF"
                                rowinforme("texto3") = Principal.ObtenerNumSesionesBono(DataConnection, Reader1("Numero")) & " de - " & reader2("producto")
                        End Select
                        If Reader1("pago") = 4 Then
                            rowinforme("texto3") = "Cons.Deposito: " & reader2("producto")
                            rowinforme("numerico2") = 0
                            rowinforme("numerico3") = 0
                        End If
                        ' Setting the group after the deposit override puts every row from this
                        ' pass into "Ventas Regularizadas", whatever its sale type.
                        rowinforme("texto22") = "9"
                        rowinforme("texto21") = "Ventas Regularizadas" 'VENTAS REGULARIZADAS FECHA DEL DOCUMENTO DE ANULACION
                        informes.Rows.Add(rowinforme)

                    End If


                End While
            End While

        End If
        ' Unpaid amount: the sum of cabecera_pago.importe with estado 0 for invoices in
        ' cabecera_factura dated in the range. The _1 headers are not joined here.
        consulta = "Select sum(cabecera_pago.importe) as totalDeuda  " &
        " from cabecera_factura inner join cabecera_pago on cabecera_Factura.numero = cabecera_pago.num_factura " &
        " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#   " &
        " and cabecera_pago.estado = 0"

        If tiendaSel <> "" Then consulta &= "   and cabecera_factura.tienda like '%" & tiendaFiltro & "'   " &
        " and cabecera_pago.tienda like '%" & tiendaFiltro & "'"


        Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
        ' SUM over no rows returns NULL, which becomes 0 here. The same pattern is used for the
        ' other aggregates.
        If Reader1.Read Then ventaNoCobradas = IIf(IsDBNull(Reader1("totalDeuda")), 0, Reader1("totalDeuda"))

        ' Collected debts are summed by the payment's own date in detail_pago, not by the invoice
        ' date.
        consulta = "Select sum(importe) as valor  from detalle_pago where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# "

        ' This LIKE has no leading %, so it only matches tienda values equal to the name, unless
        ' the name itself holds wildcards.
        If tiendaSel <> "" Then consulta &= " and detalle_pago.tienda like '" & tiendaFiltro & "'"
        Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
        If Reader1.Read Then DeudasCobradas = IIf(IsDBNull(Reader1("valor")), 0, Reader1("valor"))


        ' Credit notes dated in the range. texto10 later shows "abono / invoice", e.g. "7 / 120".
        consulta = "Select cabecera_abono.fechaventa, " &
"       cabecera_abono.numero, " &
"       clientes.nombre & ' ' & clientes.apellidos as nomCliente, " &
"       cabecera_abono.pago, " &
"       cabecera_abono.CaracteristicaVenta, " &
"       cabecera_abono.empleado, " &
"       formapago.nombre as nomFormaPago, " &
"       cabecera_abono.num_factura  " &
" from formapago inner join (cabecera_abono left join clientes on cabecera_abono.cliente = clientes.codigo) on cabecera_abono.pago = formapago.codigo " &
" where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# "


        If tiendaSel <> "" Then consulta &= " and cabecera_abono.tienda like '%" & tiendaFiltro & "' and clientes.tienda like '%" & tiendaFiltro & "' and formapago.tienda like '%" & tiendaFiltro & "'"

        consulta &= " order by numero"
        Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
        While Reader1.Read
            ' A null CaracteristicaVenta is treated as "MV", which decides the sign handling
            ' below.
            Dim vventas As String = IIf(IsDBNull(Reader1("CaracteristicaVenta")), "MV", Reader1("CaracteristicaVenta"))
            consulta = "Select detalle_abono.*  " &
                " from detalle_abono where num_abono = " & Reader1("numero")
            ' Same exact-match LIKE as the detail_pago filter, with no leading %.
            If tiendaSel <> "" Then consulta &= " and detalle_abono.tienda like '" & tiendaFiltro & "'"
            reader2 = DataConnection.ConsultaBD_DataTableReader(consulta)
            While reader2.Read


                ' Each credit-note line becomes a row in group 6. texto3 is prefixed with "Abono:
                ' ", and the amounts are signed by the rules below.
                Dim rowinforme As DataRow = informes.NewRow()


                rowinforme("TEXTO35") = Emp_Nombre
                rowinforme("TEXTO34") = espacio
                If migracion Then rowinforme("texto33") = "Tienda = " & tiendaSel

                rowinforme("Fecha1") = desde
                rowinforme("fecha2") = hasta
                rowinforme("fecha3") = Reader1("fechaventa")
                rowinforme("numerico1") = Reader1("Numero")
                rowinforme("texto10") = Reader1("Numero") & " / " & Reader1("num_factura")
                rowinforme("texto2") = Reader1("nomcliente")

                rowinforme("texto3") = "Abono: " & reader2("producto")
                rowinforme("texto7") = reader2("NombreEmpleado")


                rowinforme("texto4") = Reader1("nomFormaPago")
                rowinforme("texto23") = (Principal.ObtenerSeccionxItem(DataConnection, reader2("codigo"), reader2("tipo_venta")))

                ' With "MV", the sign follows the stored precio. Positive precio 121 with impuesto
                ' 21 gives net 100 and tax 21; precio -121 with impuesto 21 gives net -100 and tax
                ' -21. Any other value negates the whole line, so 121/21 gives net -100 and tax
                ' -21. A null impuesto_2 counts as 0 throughout.
                If impuestoincluido Then
                    If vventas = "MV" Then   ' MAS VENTA, MENOS DEVOLUCION
                        If reader2("precio") > 0 Then
                            rowinforme("numerico2") = reader2("precio") - (reader2("impuesto") + IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2")))
                            rowinforme("numerico3") = reader2("impuesto") + IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2"))
                        Else
                            rowinforme("numerico2") = reader2("precio") + (reader2("impuesto") + IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2")))
                            rowinforme("numerico3") = (-reader2("impuesto")) - IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2"))
                        End If
                    Else
                        rowinforme("numerico2") = -(reader2("precio") - (reader2("impuesto") + IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2"))))
                        rowinforme("numerico3") = -(reader2("impuesto") + IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2")))
                    End If
                Else
                    ' Without included tax, the net is precio as stored under "MV", or -precio
                    ' otherwise. The tax follows the same sign rules as above.
                    If vventas = "MV" Then   ' MAS VENTA, MENOS DEVOLUCION
                        If reader2("precio") > 0 Then
                            rowinforme("numerico2") = reader2("precio")
                            rowinforme("numerico3") = reader2("impuesto") + IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2"))
                        Else
                            rowinforme("numerico2") = reader2("precio")
                            rowinforme("numerico3") = (-reader2("impuesto")) - IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2"))
                        End If
                    Else
                        rowinforme("numerico2") = -(reader2("precio"))
                        rowinforme("numerico3") = -(reader2("impuesto") + IIf(IsDBNull(reader2("impuesto_2")), 0, reader2("impuesto_2")))

                    End If
                End If
                ' Credit-note lines subtract from the same totals the sales added to. For S/B/CB
                ' and for the spa types, this happens whatever the payment method or code; for P,
                ' the pago 4 check still applies to the money total.
                If reader2("tipo_venta") = "S" Or reader2("tipo_venta") = "B" Or reader2("tipo_venta") = "CB" Then
                    ventasCajaprendas = ventasCajaprendas - reader2("precio")
                    sumaUnidades = sumaUnidades - (1 * reader2("unidades")) 'se cuenta como una unidad
                End If
                ' The cost is taken back out for P lines with the same lookup used for sales,
                ' times unidades.
                If reader2("tipo_venta") = "P" Then
                    If Reader1("pago") <> 4 Then  'Pago normal. No es deposito
                        ventasPrendas = ventasPrendas - reader2("precio")
                    End If
                    If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                        ventaGastos = ventaGastos - (Principal.obtenerCosteProdxCodigo_textil(DataConnection, reader2("codigo"), IIf(IsDBNull(reader2("codproductotextil")), "-1", reader2("codproductotextil"))) * reader2("unidades"))
                    Else
                        ventaGastos = ventaGastos - (Principal.ObtenerCosteProdXCodigo(DataConnection, reader2("codigo")) * reader2("unidades"))
                    End If
                End If
                If reader2("tipo_venta") = "F" Or reader2("tipo_venta") = "BF" Or reader2("tipo_venta") = "CBF" Then
                    ventasSpa = ventasSpa - reader2("precio")
                End If

                If reader2("tipo_venta") = "PSPA" Then
                    ventasPackSpa = ventasPackSpa - reader2("precio")
                End If

                ' Group 6 is set last, so every credit-note row lands in "Devoluciones de venta".
                rowinforme("texto22") = "6"
                rowinforme("texto21") = "Devoluciones de venta"
                informes.Rows.Add(rowinforme)
            End While
        End While

        ' Expenses are summed over the whole date range.
        consulta = "Select sum(importe) as valor  " &
" from gastos " &
" where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then consulta &= "   and gastos.tienda like '%" & tiendaFiltro & "'"
        Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
        If Reader1.Read Then gastosDia = IIf(IsDBNull(Reader1("valor")), 0, Reader1("valor"))

        ' Withdrawals are only read for a single-day report; for a range, retiradasdia stays 0.
        If desde = hasta Then
            consulta = "Select sum(importe) as valor  " &
        " from retiradas  " &
        " where fecha = #" & Format(desde, formatoFecha) & "#"
            If tiendaSel <> "" Then consulta &= "   and retiradas.tienda like '%" & tiendaFiltro & "'"
            Reader1 = DataConnection.ConsultaBD_DataTableReader(consulta)
            If Reader1.Read Then retiradasdia = IIf(IsDBNull(Reader1("valor")), 0, Reader1("valor"))
        End If


        ' Inserts only the rows added in this method, since they are in Added state. The totals
        ' must be written after this call so the UPDATEs reach the new rows too.
        OleDbData_informes.Update(informes)

        ' Spa and spa-pack totals are folded into the box-sales figure before it goes to
        ' numerico13.
        ventasCajaprendas = ventasCajaprendas + ventasSpa + ventasPackSpa
        ' These UPDATEs have no WHERE clause, so every informes row carries the same totals,
        ' migrated rows included. Replace turns a culture decimal comma into a dot for the SQL
        ' literal; for example, 1234,5 becomes 1234.5.
        bdInformes.GrabacionBD("update informes set numerico13 = " & Replace(ventasCajaprendas, ",", "."))

        bdInformes.GrabacionBD("update informes set numerico14 = " & Replace(ventasPrendas, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico9= " & Replace(ventaGastos, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico8= " & Replace(sumaUnidades, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico10= " & Replace(cajaInicial, ",", "."))

        bdInformes.GrabacionBD("update informes set numerico17= " & Replace(ventasclientes, ",", "."))

        bdInformes.GrabacionBD("update informes set numerico16= " & Replace(gastosDia, ",", "."))

        bdInformes.GrabacionBD("update informes set numerico18= " & Replace(ventaNoCobradas, ",", "."))

        ' subinformes is cleared so it only holds this run's cash summary lines.
        bdInformes.GrabacionBD("delete * from subinformes")
        'calcular caja final
        Dim cajaFinal As Double
        ' Final cash is opening cash + deposit income + collected debts − unpaid sales − expenses
        ' − withdrawals. For example, 100 + 50 + 30 − 20 − 10 − 40 = 110.
        cajaFinal = -ventaNoCobradas - gastosDia + cajaInicial + ventasDeposito - retiradasdia + DeudasCobradas
        ' Each summary line is written only when its amount is above zero. Outflows are inserted
        ' with a leading minus so they show as negative in numerico1.
        If ventasDeposito > 0 Then bdInformes.GrabacionBD("insert into subinformes (numerico1,texto1) values (" & Replace(ventasDeposito, ",", ".") & ",'Ingreso en Deposito:')")
        If ventaNoCobradas > 0 Then bdInformes.GrabacionBD("insert into subinformes (numerico1,texto1) values (-" & Replace(ventaNoCobradas, ",", ".") & ",'Ventas no Cobradas:')")
        If gastosDia > 0 Then bdInformes.GrabacionBD("insert into subinformes (numerico1,texto1) values (-" & Replace(gastosDia, ",", ".") & ",'Gastos del Dia:')")
        If DeudasCobradas > 0 Then bdInformes.GrabacionBD("insert into subinformes (numerico1,texto1) values (" & Replace(DeudasCobradas, ",", ".") & ",'Cobros de deudas Pendientes:')")
        If cajaInicial > 0 Then bdInformes.GrabacionBD("insert into subinformes (numerico1,texto1) values (" & Replace(cajaInicial, ",", ".") & ",'Caja Inicial:')")
        If retiradasdia > 0 Then bdInformes.GrabacionBD("insert into subinformes (numerico1,texto1) values (-" & Replace(retiradasdia, ",", ".") & ",'Retiradas del dia:')")
        ' Like the other totals, final cash goes to every informes row, in numerico19.
        bdInformes.GrabacionBD("update informes set numerico19= " & Replace(cajaFinal, ",", "."))

    End Sub
End Class
