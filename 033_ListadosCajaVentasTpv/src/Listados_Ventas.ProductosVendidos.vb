' Builds a sold-products report by reading grouped sales from SalesDatabase and inserting the
' results into a table in the reports database. First a pooled statement runs on bdInformes and an
' adapter loads the target table's columns. Then two or three queries each append rows that share
' the same header fields: one block per family, one per payment method and, when List_Completo is
' set, one summary block. A single da.Update writes all new rows. Afterwards, unless idiomaTrad
' matches a pooled value, a series of statements runs on bdInformes. An employee or supplier code
' of -1 and an empty tiendaSel each mean "no filter".
Imports System.Data.OleDb
Imports Utilidades
Imports Resources
Partial Public Class Listados_Ventas

    Public Sub CrearListadoProductosVendidos()
        Dim SqlVentas As String = ""
        Dim DrVentas As DataTableReader

        Dim EmpleadoVen As String = ""
        ' A code of -1 takes a pooled label instead of nombreEmpleado, and the chosen label is
        ' stamped on every row in all three blocks.
        If codEmpleado = -1 Then
            EmpleadoVen = StringPool.DecodeString(198359)
        Else
            EmpleadoVen = nombreEmpleado
        End If

        ' This pooled statement runs on the reports database before the target table is loaded.
        Dim resultado As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(121))

        Dim tabla As New DataTable
        ' Fill gives tabla the report's columns, so NewRow below has them. The command builder
        ' supplies the insert command that da.Update uses at the end. Rows added later have Added
        ' state, so only they are inserted, while rows loaded here are not rewritten.
        Dim da As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        Dim res As Integer = da.Fill(tabla)

        ' Sums per surname, invoice day and family code. cantidad adds units, and ingresos adds
        ' units times PVPCOMBINADOIVA, so 3 units at 2.50 plus 1 at 4.00 give cantidad 4 and
        ' ingresos 11.50. Both date bounds are inclusive Access literals in _dateFormat, and only
        ' lines with nonzero ESTADO from finished comandas count.
        SqlVentas = " SELECT personal.apellido1, FORMAT(comandas_fechahorafactura, 'dd/MM/yyyy') AS tickFec, familias.FAMILIACODIGO AS famCod, sum(lin.unidades) AS cantidad," & _
                                         " sum(lin.unidades * lin.PVPCOMBINADOIVA) AS ingresos " & _
                                         " FROM cabeceracomanda comandas, (productos LEFT JOIN LINEACOMANDA lin ON lin.LPDCODIGO = productos.CODIGO) LEFT JOIN FAMILIAS ON familias.FAMILIACODIGO = productos.FAMILIA, " & _
                                         " personal" & _
                                        " WHERE lin.COMANDA = comandas.COMANDAS_CODIGO AND " & _
                                         "(Comandas_EmpleadoFactura = personal.CODIGO OR comandas_Empleado = personal.CODIGO) AND " & _
                                         "(comandas_fechahorafactura>=#" & Format(Desde, _dateFormat) & "# AND comandas_fechahorafactura<=#" & Format(Hasta, _dateFormat) & _
                                         "# AND LIN.ESTADO<>0 and comandas_terminada<>0) "

        If codEmpleado = -1 Then
        Else
            ' This filter checks only the invoicing employee, although personal is joined through
            ' either employee column.
            SqlVentas = SqlVentas & " AND (Comandas_EmpleadoFactura =" & codEmpleado & ")"
        End If

        If codProveedor = -1 Then
        Else
            SqlVentas = SqlVentas & " and (productos.PROVEEDOR=" & codProveedor & ")"
        End If

        ' A store matches if TiendaSql() equals any of the four columns. It is appended before
        ' GROUP BY so it joins the WHERE conditions.
        If Not tiendaSel = "" Then SqlVentas = SqlVentas & " and (Comandas.comandas_Tienda=" & TiendaSql() & "or lin.lpdTenC=" & TiendaSql() & " or comandas.cliente=" & TiendaSql() & " or comandas.comandas_pendiente=" & TiendaSql() & ")"
        ' The FORMAT expression is repeated because Access cannot group by a select-list alias.
        SqlVentas = SqlVentas & " GROUP BY personal.apellido1, FORMAT(comandas_fechahorafactura, 'dd/MM/yyyy'), familias.FAMILIACODIGO"

        DrVentas = SalesDatabase.ConsultaBD_DataTableReader(SqlVentas)

        While DrVentas.Read
            Dim row As DataRow = tabla.NewRow
            row("Cod_Empresa") = Emp_Nombre
            row("Cod_Espacio") = espacio
            ' Nombre_Tienda is filled only when migracion is set and otherwise keeps the column
            ' default.
            If migracion Then row("Nombre_Tienda") = "Tienda: " & tiendaSel
            row("FechaIni") = Desde
            row("FechaFin") = Hasta
            row("Empleado") = EmpleadoVen
            row("FechaT") = DrVentas.Item("tickFec")
            ' Left keeps at most 50 characters of the family code's text.
            row("Producto") = Left(DrVentas.Item("famCod").ToString(), 50)
            row("Cantidad") = DrVentas.Item("cantidad")
            ' When impuestoincluido is False, the amount is ingresos plus the Impuestos field.
            ' Otherwise it is ingresos alone.
            If impuestoincluido = False Then
                row("Importe") = DrVentas.Item("ingresos") + DrVentas.Item("Impuestos")
            Else
                row("Importe") = DrVentas.Item("ingresos")
            End If
            If DrVentas.Item("tipo") = 4 Then
                row("Cantidad") = 0
                row("Importe") = 0
            End If
            row("Tienda_Tpv") = DrVentas.Item("Tienda_Tpv")
            row("fechahora") = DrVentas.Item("factura_Fecha")
            ' formaPago marks which block a row came from, with a variant when FacturasPeruChile
            ' is set.
            row("formaPago") = "Familia"
            If FacturasPeruChile Then row("formaPago") = "Familia+NroFac"
            tabla.Rows.Add(row)
        End While

        ' Per surname, day and payment method, this uses only BANDA=0 lines and payments with
        ' nonzero imparen. Each payment row is repeated once per joined product line, so avg
        ' returns its amount once. For a 20.00 payment on a comanda with three lines, avg gives 20
        ' where sum would give 60.
        SqlVentas = " SELECT personal.apellido1, FORMAT(comandas_fechahorafactura, 'dd/MM/yyyy') AS tickFec, formas.pag_nombrecorto AS fpago," & _
                        " sum(lin.unidades) AS cantidad, avg(forpag.imparen) AS ingresos, max(lin.PVPCOMBINADOIVA) " & _
                         " FROM cabeceracomanda comandas, productos, lineacomanda lin, personal, linpagoscomanda forpag INNER JOIN formas ON forpag.FORMAPAGO = formas.PAG_CODIGO" & _
                        " WHERE lin.BANDA=0 AND forpag.imparen<>0 AND lin.LPDCODIGO=productos.CODIGO AND lin.COMANDA = comandas.COMANDAS_CODIGO AND comandas_codigo = forpag.idcomanda AND " & _
                        " (Comandas_EmpleadoFactura = personal.CODIGO OR comandas_Empleado = personal.CODIGO) AND " & _
                        "(comandas_fechahorafactura>=#" & Format(Desde, _dateFormat) & "# AND comandas_fechahorafactura<=#" & Format(Hasta, _dateFormat) & _
                        "# AND LIN.ESTADO<>0 and comandas_terminada<>0) "

        If codEmpleado = -1 Then
        Else
            SqlVentas = SqlVentas & " AND (Comandas_EmpleadoFactura =" & codEmpleado & ")"
        End If

        If codProveedor = -1 Then
        Else
            SqlVentas = SqlVentas & " and (productos.PROVEEDOR=" & codProveedor & ")"
        End If

        If Not tiendaSel = "" Then SqlVentas = SqlVentas & " and (Comandas.comandas_Tienda=" & TiendaSql() & "or lin.lpdTenC=" & TiendaSql() & " or comandas.cliente=" & TiendaSql() & " or comandas.comandas_pendiente=" & TiendaSql() & ")"
        ' Grouping also by idlineapago and formapago keeps each payment line in its own group.
        ' That makes the avg above exact, but two payments of the same method on one day give two
        ' report rows.
        SqlVentas = SqlVentas & " GROUP BY personal.apellido1, FORMAT(comandas_fechahorafactura, 'dd/MM/yyyy'), formas.pag_nombrecorto, formas.pag_Pertenece_A, forpag.formapago, forpag.idlineapago  "

        DrVentas = SalesDatabase.ConsultaBD_DataTableReader(SqlVentas)

        While DrVentas.Read
            Dim row As DataRow = tabla.NewRow
            row("Cod_Empresa") = Emp_Nombre
            row("Cod_Espacio") = espacio
            If migracion Then row("Nombre_Tienda") = "Tienda: " & tiendaSel
            row("FechaIni") = Desde
            row("FechaFin") = Hasta
            row("Empleado") = EmpleadoVen
            row("FechaT") = DrVentas.Item("tickFec")
            ' The payment's short name goes into Producto so this block shares the family block's
            ' layout.
            row("Producto") = Left(CStr(DrVentas.Item("fpago")), 50)
            row("Cantidad") = DrVentas.Item("cantidad")
            If impuestoincluido = False Then
                row("Importe") = DrVentas.Item("ingresos") + DrVentas.Item("Impuestos")
            Else
                row("Importe") = DrVentas.Item("ingresos")
            End If
            If DrVentas.Item("tipo") = 4 Then
                row("Cantidad") = 0
                row("Importe") = 0
            End If
            row("Tienda_Tpv") = DrVentas.Item("Tienda_Tpv")
            row("fechahora") = DrVentas.Item("factura_Fecha")
            row("formaPago") = IIf(FacturasPeruChile, "FPago+NroFac", "FPago")

            tabla.Rows.Add(row)
        End While

        ' The optional summary groups by the invoice comment, returned as tipo. Its date text
        ' starts with 'RESUMEN ' so these rows differ from the per-day rows. COUNT(*) counts
        ' joined line and payment rows, not distinct comandas.
        If List_Completo = True Then
            SqlVentas = "SELECT personal.apellido1, 'RESUMEN ' & FORMAT(comandas_fechahorafactura, 'dd/MM/yyyy') AS tickFec, comandas.COMANDAS_COMENTARIOFACTURA AS tipo," & _
                         " COUNT(*) AS cantidad, SUM(linpagoscomanda.imparen) AS ingresos " & _
                         " FROM cabeceracomanda comandas, productos, lineacomanda lin, personal, linpagoscomanda" & _
                        " WHERE lin.BANDA=0 AND lin.COMANDA = comandas.COMANDAS_CODIGO AND comandas_codigo = linpagoscomanda.idcomanda AND " & _
                        " (Comandas_EmpleadoFactura = personal.CODIGO OR comandas_Empleado = personal.CODIGO) AND " & _
                        "(comandas_fechahorafactura>=#" & Format(Desde, _dateFormat) & "# AND comandas_fechahorafactura<=#" & Format(Hasta, _dateFormat) & _
                        "# AND LIN.ESTADO<>0 and comandas_terminada<>0)"
            ' The store and employee filters can go in any order because all are ANDed before
            ' GROUP BY is appended.
            If tiendaSel <> "" Then
                SqlVentas = SqlVentas & " and (comandas.comandas_Tienda=" & TiendaSql() & "or lin.lpdTenC=" & TiendaSql() & " or comandas.cliente=" & TiendaSql() & " or comandas.comandas_pendiente=" & TiendaSql() & ")"
            End If
            If codEmpleado = -1 Then
            Else
                SqlVentas = SqlVentas & " AND (Comandas_EmpleadoFactura =" & codEmpleado & ")"
            End If

            If codProveedor = -1 Then
            Else
                SqlVentas = SqlVentas & " and (productos.PROVEEDOR=" & codProveedor & ")"
            End If
            SqlVentas = SqlVentas & " GROUP BY personal.apellido1, comandas.COMANDAS_COMENTARIOFACTURA,FORMAT(comandas_fechahorafactura, 'dd/MM/yyyy')"
            DrVentas = SalesDatabase.ConsultaBD_DataTableReader(SqlVentas)
            While DrVentas.Read
                Dim row As DataRow = tabla.NewRow
                row("Cod_Empresa") = Emp_Nombre
                row("Cod_Espacio") = espacio
                If migracion Then row("Nombre_Tienda") = "Tienda: " & tiendaSel
                row("FechaIni") = Desde
                row("FechaFin") = Hasta
                row("Empleado") = EmpleadoVen
                row("FechaT") = DrVentas.Item("tickFec")
                row("Producto") = Left(DrVentas.Item("tipo").ToString(), 50)
                row("Cantidad") = DrVentas.Item("cantidad")
                ' Here Importe takes ingresos directly, with no impuestoincluido branch.
                row("Importe") = DrVentas.Item("ingresos")
                ' A tipo of 4 keeps the row but zeroes its quantity and amount.
                If DrVentas.Item("tipo") = 4 Then
                    row("Cantidad") = 0
                    row("Importe") = 0
                End If
                row("Tienda_Tpv") = DrVentas.Item("Tienda_Tpv")
                row("fechahora") = DrVentas.Item("factura_Fecha")
                ' Summary rows carry the same formaPago marker as the family block, with no
                ' FacturasPeruChile variant.
                row("formaPago") = "Familia"
                tabla.Rows.Add(row)
            End While
        End If
        ' This single call inserts every row added by the blocks above, so it must come after the
        ' last loop.
        Dim resAco As Integer = da.Update(tabla)
        ' Each statement joins a pooled prefix with the value GetOrCreateValue returns from
        ' SalesDatabase, then closes a quoted literal.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            Dim resborra As Integer
            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203330)) & "'")
            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203343)) & "'")

            bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203382)) & "'")
            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203401)) & "'")

            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & "'")

            bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203424)) & "'")

            bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & "'")

            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & "'")

            ' These two statements append Desde and Hasta after a pooled separator.
            ' ToShortDateString uses the current culture's short date pattern, not _dateFormat.
            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString & "'")
            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString & "'")

            resborra = bdInformes.GrabacionBD(StringPool.DecodeString(126693) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203441)) & "'")

        End If

    End Sub

End Class
