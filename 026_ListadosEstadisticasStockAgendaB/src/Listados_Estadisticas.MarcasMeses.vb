' Fills the shared informes table with the rows behind several statistics reports: per-brand
' profit from invoice and credit-note lines, repair jobs, customers above a turnover threshold,
' and a day-by-day comparison of two months. Each public entry point builds a fresh
' Listados_Estadisticas, copies its parameters onto it, and runs the matching private worker on a
' separate thread. It keeps the UI alive while the worker runs and opens the report only once the
' thread has ended. Every worker follows the same order: delete all informes rows, load the empty
' table for its schema, add rows, push them with da.Update, then stamp header values onto every
' row with UPDATE statements.
Imports System.Data.OleDb

Partial Public Class Listados_Estadisticas

    Private Sub CrearListadoBeneficiosXMarca()
        ' The delete must come before Fill. The adapter then loads only the column layout (texto1,
        ' numerico1, fecha1…) and no old rows, and the report shows only this run's data.
        bdInformes.GrabacionBD("Delete * from informes")

        Dim dtr As DataTableReader

        Dim dt As DataTable = New DataTable

        ' Selecting every column gives dt the full informes layout, so NewRow can address any
        ' texto/numerico field by name.
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        ' GetInsertCommand(True) names the parameters after the columns. da.Update uses this
        ' command to insert each row added below.
        da.InsertCommand = cb.GetInsertCommand(True)

        da.Fill(dt)

        Dim dr As DataRow

        Dim sConsulta As String = ""

        ' This query joins the invoice header, its lines, the product and the product's brand.
        ' Every matching sale line comes back once. The date range is inclusive and uses Access #
        ' literals built with formatoFecha.
        sConsulta = "Select productos.codigo as codprod, " & _
                    "      productos.nombre as nomprod, " & _
                    "      productos.codigobarras, " & _
                    "      productos.codigocliente, " & _
                    "      detalle_factura.precio as precioventa, " & _
                    "       detalle_factura.unidades, " & _
                    "       productos.coste, " & _
                    "       marcas.codigo as codMarca, " & _
                    "       marcas.nombre as nomMarca " & _
                    "  from cabecera_factura inner join " & _
                    "(detalle_factura inner join " & _
                    "(productos inner join marcas on productos.marca = marcas.codigo) on detalle_Factura.codigo = productos.codigo) " & _
                    "on detalle_factura.num_factura = cabecera_factura.numero " & _
                    " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        ' For these program types the query is rebuilt rather than extended, so it can also return
        ' detalle_factura.codproductotextil. The row loop reads that column only under the same
        ' condition.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Or tipo_Programa.Contains("PAPELERIA") Then

            sConsulta = "Select productos.codigo as codprod, " & _
                        "      productos.nombre as nomprod, " & _
                        "      productos.codigobarras, " & _
                        "      productos.codigocliente, " & _
                        "      detalle_factura.precio as precioventa, " & _
                        "       detalle_factura.unidades, " & _
                        "       productos.coste, " & _
                        "       marcas.codigo as codMarca, " & _
                        "       marcas.nombre as nomMarca, " & _
                        "       detalle_factura.codproductotextil " & _
                        "  from cabecera_factura inner join " & _
                        "(detalle_factura inner join " & _
                        "(productos inner join marcas on productos.marca = marcas.codigo) on detalle_Factura.codigo = productos.codigo) " & _
                        "on detalle_factura.num_factura = cabecera_factura.numero " & _
                        " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        End If

        ' Any value of -1 or below leaves the brand unfiltered. Otherwise only products of that
        ' brand code remain.
        If codMarca > -1 Then
            sConsulta = sConsulta & " and productos.marca = " & codMarca
        End If

        ' The leading % with no trailing wildcard keeps rows whose tienda field ends with the
        ' chosen store text. The filter is applied to all four joined tables. Single quotes are
        ' doubled so a store name with an apostrophe still gives valid SQL.
        If tiendaSel <> "" Then
            sConsulta = sConsulta & " and cabecera_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and detalle_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "'" & _
                       " and productos.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and marcas.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If


        dtr = DataConnection.ConsultaBD_DataTableReader(sConsulta)

        ' One informes row is written per sold line, with no summing here. Sales and the credit
        ' notes read later share the same columns.
        While dtr.Read

            dr = dt.NewRow()
            ' texto1 starts as the customer product code. A barcode replaces it only when the
            ' barcode is neither null nor empty text.
            dr.Item("texto1") = dtr.Item("codigocliente")

            If Not IsDBNull(dtr.Item("codigobarras")) Then
                If dtr.Item("codigobarras").ToString.Length > 0 Then
                    dr.Item("texto1") = dtr.Item("codigobarras")
                End If
            End If

            ' Column mapping used by the report: texto2 product name, texto3 brand name, numerico1
            ' brand code, numerico2 units, numerico3 unit cost, numerico4 sale price, and
            ' numerico5/texto5 the product code.
            dr.Item("texto2") = dtr.Item("nomprod")
            dr.Item("texto3") = dtr.Item("nommarca")
            dr.Item("numerico1") = dtr.Item("codmarca")
            dr.Item("numerico2") = dtr.Item("unidades")
            dr.Item("numerico3") = dtr.Item("coste")
            dr.Item("numerico4") = dtr.Item("precioventa")
            dr.Item("numerico5") = dtr.Item("codprod")
            dr.Item("texto5") = dtr.Item("codprod")

            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Or tipo_Programa.Contains("PAPELERIA") Then
                Dim precio As Double = 0
                ' precio starts at 0 and is read after the call. Its value then may replace the
                ' cost below. The returned text is appended to the product name so each variant is
                ' told apart in the listing.
                Dim txt As String = Principal.ObtenerDescTallaColorXCodigoyCoste(DataConnection, dtr.Item("codprod"), dtr.Item("codproductotextil"), precio)

                dr.Item("texto2") = dtr.Item("nomprod") & " " & txt
                'si hay variedades se sobreescribe el precio de coste para el beneficio, si es textil
                If Not IsDBNull(dtr.Item("codproductotextil")) Then
                    ' The cost is overwritten only for a real variant code: not null, not empty
                    ' and not "-1". Lines without a variant keep productos.coste.
                    If dtr.Item("codproductotextil").ToString.Length > 0 And dtr.Item("codproductotextil") <> "-1" Then dr.Item("numerico3") = precio
                End If

                ' Product code and variant code are joined so each variant forms its own key. For
                ' example, product 120 with variant 5 gives "120|5".
                dr.Item("texto5") = dtr.Item("codprod") & "|" & dtr.Item("codproductotextil")
            End If

            dt.Rows.Add(dr)

        End While

        ' Second pass over credit notes (abono tables), built exactly like the sales query. Its
        ' rows are appended to the same table as the sales.
        sConsulta = "Select productos.codigo as codprod, " & _
                    "      productos.nombre as nomprod, " & _
                    "      productos.codigobarras, " & _
                    "      productos.codigocliente, " & _
                    "      detalle_abono.precio as precioventa, " & _
                    "       detalle_abono.unidades, " & _
                    "       productos.coste, " & _
                    "       marcas.codigo as codMarca, " & _
                    "       marcas.nombre as nomMarca " & _
                    "  from cabecera_abono inner join " & _
                    "(detalle_abono inner join " & _
                    "(productos inner join marcas on productos.marca = marcas.codigo) on detalle_abono.codigo = productos.codigo) " & _
                    "on detalle_abono.num_abono = cabecera_abono.numero " & _
                    " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        ' Same variant-column rule as for sales, so the loop below can read codproductotextil
        ' under the same condition.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Or tipo_Programa.Contains("PAPELERIA") Then
            sConsulta = "Select productos.codigo as codprod, " & _
                        "      productos.nombre as nomprod, " & _
                        "      productos.codigobarras, " & _
                        "      productos.codigocliente, " & _
                        "      detalle_abono.precio as precioventa, " & _
                        "       detalle_abono.unidades, " & _
                        "       productos.coste, " & _
                        "       marcas.codigo as codMarca, " & _
                        "       marcas.nombre as nomMarca, " & _
                        "       detalle_abono.codproductotextil " & _
                        "  from cabecera_abono inner join " & _
                        "(detalle_abono inner join " & _
                        "(productos inner join marcas on productos.marca = marcas.codigo) on detalle_abono.codigo = productos.codigo) " & _
                        "on detalle_abono.num_abono = cabecera_abono.numero " & _
                        " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        End If

        ' Same brand filter as for sales, so both passes cover the same products.
        If codMarca > -1 Then
            sConsulta = sConsulta & " and productos.marca = " & codMarca
        End If

        ' Same ends-with store filter as for sales, applied to the four abono-side tables.
        If tiendaSel <> "" Then
            sConsulta = sConsulta & " and cabecera_abono.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and detalle_abono.tienda like '%" & Replace(tiendaSel, "'", "''") & "'" & _
                       " and productos.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and marcas.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If

        dtr = DataConnection.ConsultaBD_DataTableReader(sConsulta)

        ' Each returned line becomes one row, mapped like a sale except for the signs set below.
        While dtr.Read

            dr = dt.NewRow()
            dr.Item("texto1") = dtr.Item("codigocliente")

            If Not IsDBNull(dtr.Item("codigobarras")) Then
                If dtr.Item("codigobarras").ToString.Length > 0 Then
                    dr.Item("texto1") = dtr.Item("codigobarras")
                End If
            End If

            dr.Item("texto2") = dtr.Item("nomprod")
            dr.Item("texto3") = dtr.Item("nommarca")
            dr.Item("numerico1") = dtr.Item("codmarca")
            ' Units and price are negated so returns subtract when the report adds rows together.
            ' Returning 2 units at 10 stores -2 and -10. The cost in numerico3 stays positive.
            dr.Item("numerico2") = -dtr.Item("unidades")
            dr.Item("numerico3") = dtr.Item("coste")
            dr.Item("numerico4") = -dtr.Item("precioventa")
            dr.Item("numerico5") = dtr.Item("codprod")
            dr.Item("texto5") = dtr.Item("codprod")
            ' Variant handling matches the sales pass: description appended, cost replaced only
            ' for a real variant code, and texto5 built as code|variant.
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Or tipo_Programa.Contains("PAPELERIA") Then
                Dim precio As Double = 0
                Dim txt As String = Principal.ObtenerDescTallaColorXCodigoyCoste(DataConnection, dtr.Item("codprod"), dtr.Item("codproductotextil"), precio)

                dr.Item("texto2") = dtr.Item("nomprod") & " " & txt
                If Not IsDBNull(dtr.Item("codproductotextil")) Then
                    If dtr.Item("codproductotextil").ToString.Length > 0 And dtr.Item("codproductotextil") <> "-1" Then dr.Item("numerico3") = precio
                End If
                dr.Item("texto5") = dtr.Item("codprod") & "|" & dtr.Item("codproductotextil")
            End If
            dt.Rows.Add(dr)

        End While

        ' All rows from both passes are inserted here in one call. The header UPDATEs must follow,
        ' because before this point informes holds no rows for them to touch.
        da.Update(dt)

        ' Company name (texto35) and espacio (texto34) are written onto every row, for use in the
        ' report header.
        bdInformes.GrabacionBD("update informes set texto35='" & Replace(Emp_Nombre, "'", "''") & "', texto34='" & Replace(espacio, "'", "''") & "'")

        ' Only in migration mode is the chosen store also written, as a "Tienda = …" label in
        ' texto33.
        If migracion Then
            bdInformes.GrabacionBD("update informes set texto33='Tienda = " & Replace(tiendaSel, "'", "''") & "'")
        End If
        ' The report dates are month/day/year literals whatever the culture, while the queries use
        ' formatoFecha.
        bdInformes.GrabacionBD("update informes set fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#," & _
                                    "                     fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")

    End Sub

    ''' <summary>
    ''' Entry point for the repairs listing. The worker runs on its own instance, so its fields are
    ''' set here before the thread starts.
    ''' </summary>
    Public Sub CrearListadoArreglos(ByVal desde As Date, ByVal hasta As Date, ByVal taller As Long, ByVal tiendaSel As String)

        ' The new instance receives the same connections, wait-form settings, language, program
        ' type and migration flag as this one.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, _
                                                 colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codTaller = taller

        ' The thread runs the parameterless private overload on mCargarDatos, which reads desde
        ' and hasta from the fields set above.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoArreglos)
        mThreadCarga.Start()

        Dim frm As frmEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        frm.Show()

        ' IsAlive is polled while DoEvents keeps the window painting. The wait form is closed once
        ' the thread has finished, and the loop then ends.
        Dim blnFin As Boolean = True
        Do While blnFin
            blnFin = mThreadCarga.IsAlive

            Application.DoEvents()
            If Not blnFin Then frm.Cerrar()
        Loop

        ' The report opens only after the worker has ended, so informes is complete when it is
        ' read.
        Me.MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.Arreglos.rdlc")

    End Sub

    ''' <summary>
    ''' Worker for the repairs listing. Sale lines from two pairs of invoice tables feed the same
    ''' informes table.
    ''' </summary>
    Private Sub CrearListadoArreglos()
        bdInformes.GrabacionBD("Delete * from informes")
        Dim dtr As DataTableReader
        Dim dt As DataTable = New DataTable
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dt)
        Dim dr As DataRow

        Dim sConsulta As String = ""

        ' Each repair is joined to its type name, its workshop and the invoice line that carries
        ' its repair number. Only lines with Tipo_Venta = 'S' in the date range are kept.
        sConsulta = "SELECT Talleres.Codigo as codTaller, Talleres.Nombre as nomTaller, " & _
                    "       Arreglos.Nombre as nomArreglo, " & _
                    "       Arreglos_Productos.Telefono_recogida, " & _
                    "       Arreglos_Productos.Nom_cliente_recogida, " & _
                    "       Detalle_Factura.Precio, " & _
                    "       Cabecera_Factura.FechaVenta, " & _
                    "       Cabecera_Factura.Numero " & _
                       " FROM Cabecera_Factura INNER JOIN (((Arreglos INNER JOIN Arreglos_Productos ON Arreglos.Codigo = Arreglos_Productos.cod_Arreglo) INNER JOIN Talleres ON Arreglos_Productos.cod_taller = Talleres.Codigo) INNER JOIN Detalle_Factura ON Arreglos_Productos.Num_Arreglo = Detalle_Factura.Num_Arreglo) ON Cabecera_Factura.Numero = Detalle_Factura.Num_Factura " & _
                       " Where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and Detalle_Factura.Tipo_Venta='S'"

        dtr = DataConnection.ConsultaBD_DataTableReader(sConsulta)
        While dtr.Read

            dr = dt.NewRow()
            ' Mapping: texto1 invoice number, numerico1 workshop code, texto2 repair name, texto3
            ' workshop name, fecha3 sale date, texto4 pickup customer, numerico4 line price,
            ' texto5 pickup phone.
            dr.Item("texto1") = dtr.Item("Numero")
            dr.Item("numerico1") = dtr.Item("codTaller")
            dr.Item("texto2") = dtr.Item("nomArreglo")
            dr.Item("texto3") = dtr.Item("nomTaller")
            ' The sale date is first formatted as day/month/year text and only then assigned to
            ' fecha3.
            dr.Item("fecha3") = Format(dtr.Item("FechaVenta"), "dd/MM/yyyy")
            dr.Item("texto4") = dtr.Item("Nom_cliente_recogida")
            dr.Item("numerico4") = dtr.Item("precio")
            dr.Item("texto5") = dtr.Item("Telefono_Recogida")
            dt.Rows.Add(dr)
        End While

        ' The same query against Cabecera_Factura_1 and Detalle_Factura_1. Its rows are appended,
        ' so the listing combines both invoice sets.
        sConsulta = "SELECT Talleres.Codigo as codTaller, Talleres.Nombre as nomTaller, " & _
                    "       Arreglos.Nombre as nomArreglo, " & _
                    "       Arreglos_Productos.Telefono_recogida, " & _
                    "       Arreglos_Productos.Nom_cliente_recogida, " & _
                    "       Detalle_Factura_1.Precio, " & _
                    "       Cabecera_Factura_1.FechaVenta, " & _
                    "       Cabecera_Factura_1.Numero " & _
                       " FROM Cabecera_Factura_1 INNER JOIN (((Arreglos INNER JOIN Arreglos_Productos ON Arreglos.Codigo = Arreglos_Productos.cod_Arreglo) INNER JOIN Talleres ON Arreglos_Productos.cod_taller = Talleres.Codigo) INNER JOIN Detalle_Factura_1 ON Arreglos_Productos.Num_Arreglo = Detalle_Factura_1.Num_Arreglo) ON Cabecera_Factura_1.Numero = Detalle_Factura_1.Num_Factura " & _
                       " Where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and Detalle_Factura_1.Tipo_Venta='S'"

        dtr = DataConnection.ConsultaBD_DataTableReader(sConsulta)
        While dtr.Read

            dr = dt.NewRow()
            dr.Item("texto1") = dtr.Item("Numero")
            dr.Item("numerico1") = dtr.Item("codTaller")
            dr.Item("texto2") = dtr.Item("nomArreglo")
            dr.Item("texto3") = dtr.Item("nomTaller")
            dr.Item("fecha3") = Format(dtr.Item("FechaVenta"), "dd/MM/yyyy")
            dr.Item("texto4") = dtr.Item("Nom_cliente_recogida")
            dr.Item("numerico4") = dtr.Item("precio")
            dr.Item("texto5") = dtr.Item("Telefono_Recogida")
            dt.Rows.Add(dr)
        End While
        ' Inserts the rows of both passes, after which the header values are stamped onto them.
        da.Update(dt)

        ' Company name, espacio and the date range go onto every row, as in the other listings.
        bdInformes.GrabacionBD("update informes set texto35='" & Replace(Emp_Nombre, "'", "''") & "', texto34='" & Replace(espacio, "'", "''") & "'")
        bdInformes.GrabacionBD("update informes set fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#," & _
                               "                     fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")

    End Sub

    ''' <summary>
    ''' Entry point for the customers-by-amount listing. The threshold reaches the worker through
    ''' FacturacionSuperior.
    ''' </summary>
    Public Sub CrearListadoClientesXImporte(ByVal desde As Date, ByVal hasta As Date, ByVal facturacion As Double)

        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, _
                                                 colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.FacturacionSuperior = facturacion

        ' Same thread-and-poll pattern as the other entry points. The report is shown once the
        ' worker ends.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoClientesXImporte)
        mThreadCarga.Start()

        Dim frm As frmEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        frm.Show()

        Dim blnFin As Boolean = True
        Do While blnFin
            blnFin = mThreadCarga.IsAlive

            Application.DoEvents()
            If Not blnFin Then frm.Cerrar()
        Loop

        Me.MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.ClientesXImporte.rdlc")

    End Sub

    ''' <summary>
    ''' Worker for customers whose invoiced total in the range exceeds the threshold.
    ''' </summary>
    Friend Sub CrearListadoClientesXImporte()
        bdInformes.GrabacionBD("Delete * from informes")

        Dim dt As DataTable = New DataTable
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dt)

        Dim dtrCliente As DataTableReader

        Dim dr As DataRow

        Dim consulta As String

        ' The inner query sums total and tax per customer in the date range. HAVING keeps only
        ' sums strictly above the threshold. Any comma in the threshold text becomes a period so
        ' the SQL parses: 1500,5 becomes 1500.5.
        Dim sgrupo As String = "Select cliente, " & _
                               "       sum(total) As tTotal, " & _
                               "       sum(Impuesto) As tImpuesto " & _
                               "  from cabecera_factura " & _
                               " where fechaventa between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "# " & _
                               "group by cliente " & _
                               " having  sum(total) > " & FacturacionSuperior.ToString.Replace(",", ".")

        ' The grouped totals are joined to clientes for name and NIF. Totals whose customer code
        ' has no clientes row are dropped by the inner join.
        consulta = "Select clientes.nombre, clientes.apellidos, clientes.nif, facturas.* from clientes inner join (" & sgrupo & ") As facturas On facturas.cliente = clientes.codigo "

        dtrCliente = DataConnection.ConsultaBD_DataTableReader(consulta)

        While dtrCliente.Read
            dr = dt.NewRow
            ' A missing NIF is stored as empty text instead of DBNull.
            dr.Item("Texto1") = IIf(IsDBNull(dtrCliente.Item("nif")), "", dtrCliente.Item("nif"))
            ' Name and surname are concatenated with a space into texto2.
            dr.Item("Texto2") = dtrCliente.Item("nombre") & " " & dtrCliente.Item("apellidos")
            ' The invoiced total goes to Numerico4 and the tax sum to Numerico1.
            dr.Item("Numerico4") = dtrCliente.Item("tTotal")
            dr.Item("Numerico1") = dtrCliente.Item("tImpuesto")
            dt.Rows.Add(dr)
        End While

        dtrCliente.Close()
        da.Update(dt)
        bdInformes.GrabacionBD("update informes set texto35='" & Replace(Emp_Nombre, "'", "''") & "', texto34='" & Replace(espacio, "'", "''") & "'")
        ' The threshold is written to numerico20 on every row so the report can print it. The
        ' comma is replaced as in the query.
        bdInformes.GrabacionBD("update informes set numerico20=" & FacturacionSuperior.ToString.Replace(",", "."))
        bdInformes.GrabacionBD("update informes set fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#," & _
                                "                     fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")

    End Sub

    ''' <summary>
    ''' Entry point for the monthly comparison. Years, months, title, full-listing flag and store
    ''' are copied onto the worker instance before the thread starts.
    ''' </summary>
    Public Sub MostrarComparacionMeses(ByVal _titulo As String, ByVal _anyo1 As Integer, ByVal _anyo2 As Integer, _
                                            ByVal _mes1 As Integer, ByVal _mes2 As Integer, ByVal List_Completo As Boolean, _
                                       ByVal tiendaSel As String, ByVal formato As String)

        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, _
                                                 colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.anyo1 = _anyo1
        mCargarDatos.Month1 = _mes1
        mCargarDatos.anyo2 = _anyo2
        mCargarDatos.Month2 = _mes2
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo

        ' The worker reads anyo1/Month1 and anyo2/Month2 from the fields just set.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoComparacionMensual)
        mThreadCarga.Start()

        Dim frm As frmEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        frm.Show()

        Dim blnFin As Boolean = True
        Do While blnFin
            blnFin = mThreadCarga.IsAlive

            Application.DoEvents()
            If Not blnFin Then frm.Cerrar()
        Loop

        ' After the first wait form closes, a second frmEspera is opened modally with True as its
        ' last argument. The report opens only after that dialog is closed.
        frm = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
        frm.ShowDialog()

        Me.MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.ComparacionMensual.rdlc")

    End Sub

    ''' <summary>
    ''' Crea el informe diario comparando dos meses diferentes
    ''' </summary>
    Private Sub CrearListadoComparacionMensual()

        ' Número de decimales para los redondeos
        Dim nDec As Integer = 2
        ' The table holds one row per day of the second month. Each row carries sales total,
        ' ticket count and average ticket for both months plus their differences.
        Dim sConsulta As String = ""

        bdInformes.GrabacionBD("Delete * from informes")

        'Seteamos la tabla a rellenar
        Dim dtr As DataTableReader
        Dim dt As DataTable = New DataTable
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dt)

        ' Obtenemos el nombre de los meses
        Dim nombreMes1 As String = ObtenerNombreMesXNumero(Month1) & " - " & anyo1
        Dim nombreMes2 As String = ObtenerNombreMesXNumero(Month2) & " - " & anyo2

        ' Seteamos los días del mes
        Dim numDias As Integer = DateTime.DaysInMonth(anyo2, Month2)
        For i As Integer = 1 To numDias
            Dim dr As DataRow = dt.NewRow()

            ' The day is stored as two-digit text ("05"). The fill loop below parses it back to
            ' find the dictionary entries.
            dr("texto4") = i.ToString("00")
            ' Columnas que contendran información de los dos meses
            dr("texto5") = nombreMes1
            dr("texto6") = nombreMes2
            dr("texto7") = "Diferencias"

            ' All numeric fields start at zero, so days without sales still show zero.
            dr("numerico1") = 0
            dr("numerico2") = 0
            dr("numerico3") = 0
            dr("numerico4") = 0
            dr("numerico5") = 0
            dr("numerico6") = 0
            dr("numerico7") = 0
            dr("numerico8") = 0
            dr("numerico9") = 0

            dt.Rows.Add(dr)
        Next

        ' ----------------------------------------------------------------
        ' Total de ventas del mes 1
        ' ----------------------------------------------------------------
        Dim totalMes1 As Dictionary(Of Integer, Double) = New Dictionary(Of Integer, Double)
        Dim ticketsMes1 As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)

        ' DateValue drops the time of day, so all sales of one day fall into one group. A chosen
        ' store keeps only its sales, as in the other listings.
        Dim parametrosTienda As Utilidades.ClaveValor() = If(tiendaSel <> "", {New Utilidades.ClaveValor With {.clave = "tienda", .valor = "%" & tiendaSel}}, New Utilidades.ClaveValor() {})
        ' Invoices are grouped by day of the month. Each group sums total and counts invoice
        ' numbers, which are the tickets.
        sConsulta = "SELECT Day(DateValue(cabecera_factura.fechaventa)) AS DiaNum, " & _
                        "       Sum(cabecera_factura.total) AS totalVentas, " & _
                        "       Count(cabecera_factura.numero) AS numTickets " & _
                        "FROM cabecera_factura " & _
                        "WHERE Year(cabecera_factura.fechaventa) = " & anyo1 & _
                        " AND Month(cabecera_factura.fechaventa) = " & Month1 & _
                        If(tiendaSel <> "", " AND cabecera_factura.tienda like @tienda", "") & _
                        " GROUP BY Day(DateValue(cabecera_factura.fechaventa))"

        dtr = DataConnection.ConsultaBD_DataTableReader(sConsulta, parametrosTienda)

        While dtr.Read
            ' Results are kept by day number, and a null sum or count becomes zero. Days with no
            ' invoices get no entry at all.
            Dim diaMes As Integer = CInt(dtr.Item("DiaNum"))
            totalMes1(diaMes) = If(IsDBNull(dtr.Item("totalVentas")), 0, CDbl(dtr.Item("totalVentas")))
            ticketsMes1(diaMes) = If(IsDBNull(dtr.Item("numTickets")), 0, CInt(dtr.Item("numTickets")))
        End While
        dtr.Close()

        ' ----------------------------------------------------------------
        ' Total de ventas del mes 2
        ' ----------------------------------------------------------------
        Dim totalMes2 As Dictionary(Of Integer, Double) = New Dictionary(Of Integer, Double)
        Dim ticketsMes2 As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)


        ' The same grouping for the second year and month, using the same store parameter.
        sConsulta = "SELECT Day(DateValue(cabecera_factura.fechaventa)) AS DiaNum, " & _
                        "       Sum(cabecera_factura.total) AS totalVentas, " & _
                        "       Count(cabecera_factura.numero) AS numTickets " & _
                        "FROM cabecera_factura " & _
                        "WHERE Year(cabecera_factura.fechaventa) = " & anyo2 & _
                        " AND Month(cabecera_factura.fechaventa) = " & Month2 & _
                        If(tiendaSel <> "", " AND cabecera_factura.tienda like @tienda", "") & _
                        " GROUP BY Day(DateValue(cabecera_factura.fechaventa))"

        dtr = DataConnection.ConsultaBD_DataTableReader(sConsulta, parametrosTienda)

        While dtr.Read
            Dim diaMes As Integer = CInt(dtr.Item("DiaNum"))
            totalMes2(diaMes) = If(IsDBNull(dtr.Item("totalVentas")), 0, CDbl(dtr.Item("totalVentas")))
            ticketsMes2(diaMes) = If(IsDBNull(dtr.Item("numTickets")), 0, CInt(dtr.Item("numTickets")))
        End While
        dtr.Close()

        ' Seteamos los valores en la tabla
        For Each dr As DataRow In dt.Rows
            '' Obtenemos el día
            Dim dia As Integer = Integer.Parse(CStr(dr("texto4")))

            '' Total ventas del mes 1
            Dim totalV1 As Double = 0
            If totalMes1.ContainsKey(dia) Then totalV1 = totalMes1(dia)
            Dim numT1 As Integer = 0
            If ticketsMes1.ContainsKey(dia) Then numT1 = ticketsMes1(dia)
            Dim mediaNT1 As Double = 0
            ' The average ticket is computed only when there are tickets, which avoids dividing by
            ' zero. 300 in 4 tickets gives 75.
            If numT1 > 0 Then mediaNT1 = totalV1 / numT1

            '' Total ventas del mes 2
            Dim totalV2 As Double = 0
            If totalMes2.ContainsKey(dia) Then totalV2 = totalMes2(dia)
            Dim numT2 As Integer = 0
            If ticketsMes2.ContainsKey(dia) Then numT2 = ticketsMes2(dia)
            Dim mediaNT2 As Double = 0
            If numT2 > 0 Then mediaNT2 = totalV2 / numT2

            ' Totals and averages are rounded to nDec decimals. Ticket counts are stored as they
            ' are.
            dr("numerico1") = Math.Round(totalV1, nDec)
            dr("numerico2") = numT1
            dr("numerico3") = Math.Round(mediaNT1, nDec)

            dr("numerico4") = Math.Round(totalV2, nDec)
            dr("numerico5") = numT2
            dr("numerico6") = Math.Round(mediaNT2, nDec)

            ' Seteamos las diferencias de todos los campos
            dr("numerico7") = Math.Round(totalV2 - totalV1, nDec)
            dr("numerico8") = numT2 - numT1
            dr("numerico9") = Math.Round(mediaNT2 - mediaNT1, nDec)

        Next

        ' Inserts the day rows, so the header update below has rows to change.
        da.Update(dt)

        ' The header range runs from the first day of month 1 to the last day of month 2.
        Dim desde As New DateTime(anyo1, Month1, 1)
        Dim hasta As New DateTime(anyo2, Month2, DateTime.DaysInMonth(anyo2, Month2))

        ' fecha1/fecha2 use invariant month/day/year literals. texto28/texto29 hold the same dates
        ' as short dates in the current culture.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                               "fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, " & _
                               "fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, " & _
                               "texto28= '" & desde.ToShortDateString & "', " & _
                               "texto29= '" & hasta.ToShortDateString & "'")

        ' Title and fixed labels for the day column and the comparison caption go onto every row.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', " & _
                               "texto31= 'Día', " & _
                               "texto32= 'Comparativa'")
    End Sub

    ''' <summary>
    ''' Obtiene el nombre del mes dado su número
    ''' </summary>
    ''' <param name="mes">Mes del que obtener el nombre</param>
    Friend Function ObtenerNombreMesXNumero(ByVal mes As Integer) As String
        ' Any fixed year works because only the month name is taken. "MMMM" gives the full name in
        ' the current culture, and a month outside 1 to 12 makes the Date constructor throw.
        Dim nombreMes As String = ""
        ' Obtenemos el nombre del mes
        Dim fechaTest As New Date(2000, mes, 1)
        nombreMes = Format(fechaTest, "MMMM")

        Return nombreMes
    End Function

    ''' <summary>
    ''' Crea el informe de descuento realizados
    ''' </summary>
    Public Sub CrearListadoDescuentosRealizadosWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, _
                                                     ByVal tiendaSel As String)

        ' Parameters are set through the object initializer on a new instance, before the thread
        ' can read them.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, _
                                                 colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion) With {
                                                    .tiendaSel = tiendaSel,
                                                    .desde = desde,
                                                    .hasta = hasta,
                                                    .list_completo = List_Completo
                                                }

        ' A background thread does not keep the process running if the application closes while
        ' the listing is still being built.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoDescuentosRealizados) With {
            .IsBackground = True
        }

        mThreadCarga.Start()

        ' Esperamos a que finalice el hilo
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")

        ' Shown through the WPF report viewer, unlike the other listings here, which use
        ' MostrarReport.
        Me.MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.DescuentosRealizados.rdlc")

    End Sub

End Class
