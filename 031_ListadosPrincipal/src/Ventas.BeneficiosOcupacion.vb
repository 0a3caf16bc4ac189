' Builds two reports in the informes table of the report database: a profit listing of sold
' product lines and a per-day grid of sales counts by hour. Each method clears informes, loads the
' now-empty table into a DataTable through an adapter with a generated insert command, adds rows
' from queries on cabecera/detalle of factura, boleta and abono, then writes them with Update.
' Header texts are stamped on every stored row afterwards with plain UPDATE statements. The hourly
' report runs on a worker thread over a second Ventas instance holding the filter values, while
' the caller pumps messages behind a wait form.
Imports System.Data.OleDb
Imports UtilidadesNet
Imports System.Threading

Partial Public Class Ventas
    'Variables para poder lanzar el listado caundo salga el formulario de espera

    Private Sub CrearListadoBeneficios()
        ' Clearing informes first leaves the Fill below with no rows, so the later Update inserts
        ' only the rows built here. Filters come from instance fields: desde and hasta for the
        ' date range, codProveedor (-1 means every supplier), tipoProd and tiendaSel.
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        ' The generated insert command is what da.Update uses to write every row added to dt. The
        ' adapter's SELECT is needed only so the builder can derive the informes columns.
        da.InsertCommand = cb.GetInsertCommand(True)

        da.Fill(dt)
        Dim consulta As String = ""

        ' One row per detalle_factura line inside the date range. Each line is joined to its
        ' product and that product's supplier, so lines whose product or supplier is missing from
        ' those tables never appear.
        consulta = "Select productos.codigo as codprod, " &
                      "productos.nombre as nomprod, " &
                      "productos.codigobarras, " &
                      "productos.coste as costeActual, " &
                      " detalle_factura.precio as precioventa, " &
                      " detalle_factura.unidades, " &
                      " productos.coste, " &
                      " proveedores.codigo as codproveedor, " &
                      " proveedores.nombre as nomproveedor " &
                  "  from cabecera_factura inner join (detalle_factura inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_Factura.codigo = productos.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
                  " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        ' Any value above -1 restricts the lines to one supplier. For example, 12 appends "and
        ' productos.proveedor = 12".
        If codProveedor > -1 Then
            consulta += " and productos.proveedor = " & codProveedor
        End If
        ' tipoProd 0 keeps tipoprod 1 and 3, 1 keeps tipoprod 0, and 2 keeps tipoprod 2. Any other
        ' value adds no type filter.
        Select Case tipoProd
            Case 0 'muestra sólo las manufacturas y las multiproducto

                consulta += " and (tipoprod = 1 or tipoprod = 3)"
            Case 1 'muestra sólo los productos finales
                consulta += " and tipoprod = 0"
            Case 2 'muestra sólo los menus

                consulta += " and tipoprod = 2"
        End Select

        ' The pattern is '%' plus the store text with no trailing wildcard, so it matches every
        ' tienda value that ends with that text. The same condition is applied to all four joined
        ' tables.
        If tiendaSel <> "" Then
            consulta = consulta & " and cabecera_factura.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and detalle_factura.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and productos.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and proveedores.tienda like '%" & TextoSQL(tiendaSel) & "'"
        End If

        ' Column mapping shared by all three loops: texto1 holds the barcode, texto2 the product
        ' name, texto3 the supplier name, numerico1 the supplier code, numerico2 the units,
        ' numerico3 the cost, numerico4 the sale price, and numerico5 and texto5 the product code.
        Dim dr3 As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        Dim row As DataRow
        While dr3.Read
            row = dt.NewRow
            ' A barcode that is null or empty leaves texto1 unset on the new row.
            If Not IsDBNull(dr3("codigobarras")) Then
                If dr3("codigobarras").ToString.Length > 0 Then
                    row("texto1") = dr3("codigobarras")
                End If
            End If

            row("texto2") = dr3("nomprod")
            row("texto3") = dr3("nomproveedor")
            row("numerico1") = dr3("codproveedor")
            row("numerico2") = dr3("unidades")
            ' When coste is not null it is stored directly. Otherwise the value is read from
            ' costeActual, and 0 is stored if that is null too.
            If Not IsDBNull(dr3("coste")) Then
                row("numerico3") = IIf(IsDBNull(dr3("coste")), 0, dr3("coste"))
            Else
                row("numerico3") = IIf(IsDBNull(dr3("costeActual")), 0, dr3("costeActual"))
            End If
            row("numerico4") = dr3("precioventa")
            row("numerico5") = dr3("codprod")
            row("texto5") = dr3("codprod")
            dt.Rows.Add(row)
        End While
        ' Same query and row mapping as the factura block, run over the boleta tables. Its rows
        ' are appended to the same dt.
        consulta = "Select productos.codigo as codprod, " &
                      "productos.nombre as nomprod, " &
                      "productos.codigobarras, " &
                      "productos.coste as costeActual, " &
                      " detalle_boleta.precio as precioventa, " &
                      " detalle_boleta.unidades, " &
                      " productos.coste, " &
                      " proveedores.codigo as codproveedor, " &
                      " proveedores.nombre as nomproveedor " &
                  "  from cabecera_boleta inner join (detalle_boleta inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_boleta.codigo = productos.codigo) on detalle_boleta.num_factura = cabecera_boleta.numero " &
                  " where cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If codProveedor > -1 Then
            consulta += " and productos.proveedor = " & codProveedor
        End If

        Select Case tipoProd
            Case 0 'muestra sólo las manufacturas y las multiproducto
                consulta += " and (tipoprod = 1 or tipoprod = 3)"
            Case 1 'muestra sólo los productos finales
                consulta += " and tipoprod = 0"
            Case 2 'muestra sólo los menus
                consulta += " and tipoprod = 2"
        End Select

        If tiendaSel <> "" Then
            consulta = consulta & " and cabecera_boleta.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and detalle_boleta.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and productos.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and proveedores.tienda like '%" & TextoSQL(tiendaSel) & "'"
        End If

        dr3 = bd.ConsultaBD_DataTableReader(consulta)
        While dr3.Read
            row = dt.NewRow
            If Not IsDBNull(dr3("codigobarras")) Then
                If dr3("codigobarras").ToString.Length > 0 Then
                    row("texto1") = dr3("codigobarras")
                End If
            End If

            row("texto2") = dr3("nomprod")
            row("texto3") = dr3("nomproveedor")
            row("numerico1") = dr3("codproveedor")
            row("numerico2") = dr3("unidades")
            If Not IsDBNull(dr3("coste")) Then
                row("numerico3") = IIf(IsDBNull(dr3("coste")), 0, dr3("coste"))
            Else
                row("numerico3") = IIf(IsDBNull(dr3("costeActual")), 0, dr3("costeActual"))
            End If
            row("numerico4") = dr3("precioventa")
            row("numerico5") = dr3("codprod")
            row("texto5") = dr3("codprod")
            dt.Rows.Add(row)
        End While
        ' Same query again over the abono tables. Detail rows link through num_abono instead of
        ' num_factura.
        consulta = "Select productos.codigo as codprod, " &
                      "productos.nombre as nomprod, " &
                      "productos.codigobarras, " &
                      "productos.coste as costeActual, " &
                      " detalle_abono.precio as precioventa, " &
                      " detalle_abono.unidades, " &
                      " productos.coste, " &
                      " proveedores.codigo as codproveedor, " &
                      " proveedores.nombre as nomproveedor " &
                  "  from cabecera_abono inner join (detalle_abono inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_abono.codigo = productos.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
                  " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If codProveedor > -1 Then
            consulta += " and productos.proveedor = " & codProveedor
        End If

        Select Case tipoProd
            Case 0 'muestra sólo las manufacturas y las multiproducto
                consulta += " and (tipoprod = 1 or tipoprod = 3)"
            Case 1 'muestra sólo los productos finales
                consulta += " and tipoprod = 0"
            Case 2 'muestra sólo los menus
                consulta += " and tipoprod = 2"
        End Select

        If tiendaSel <> "" Then
            consulta = consulta & " and cabecera_abono.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and detalle_abono.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and productos.tienda like '%" & TextoSQL(tiendaSel) & "'" &
                " and proveedores.tienda like '%" & TextoSQL(tiendaSel) & "'"
        End If

        dr3 = bd.ConsultaBD_DataTableReader(consulta)
        While dr3.Read
            row = dt.NewRow
            If Not IsDBNull(dr3("codigobarras")) Then
                If dr3("codigobarras").ToString.Length > 0 Then
                    row("texto1") = dr3("codigobarras")
                End If
            End If

            row("texto2") = dr3("nomprod")
            row("texto3") = dr3("nomproveedor")
            row("numerico1") = dr3("codproveedor")
            row("numerico2") = dr3("unidades")
            ' For abono lines whose sale price is 0 or negative, the cost is stored as 0 and only
            ' the other fields are kept. For example, a line at price 0 with coste 3.5 gets
            ' numerico3 = 0.
            If dr3("precioventa") > 0 Then
                If Not IsDBNull(dr3("coste")) Then
                    row("numerico3") = IIf(IsDBNull(dr3("coste")), 0, dr3("coste"))
                Else
                    row("numerico3") = IIf(IsDBNull(dr3("costeActual")), 0, dr3("costeActual"))
                End If
            Else
                row("numerico3") = 0
            End If

            row("numerico4") = dr3("precioventa")
            row("numerico5") = dr3("codprod")
            row("texto5") = dr3("codprod")
            dt.Rows.Add(row)
        End While

        ' This writes all rows gathered from the three queries in one call. The UPDATE statements
        ' below act on stored rows, so they must come after it.
        da.Update(dt)
        Dim filtro As String
        filtro = ""
        ' Every informes row gets the company name in texto35 and an empty filter text in texto34.
        bdInformes.GrabacionBD("update informes set texto35='" & TextoSQL(Emp_Nombre) & "', " &
                               "texto34='" & filtro & "'")

        ' The store label is written to texto33 only when migracion is set. The date range labels
        ' go into texto15 and texto16 in the short date format.
        If migracion Then bdInformes.GrabacionBD("update informes set texto33='" & "Tienda = " & TextoSQL(tiendaSel) & "'")
        bdInformes.GrabacionBD("update informes set texto15='" & "Desde: " & desde.ToShortDateString & "', " &
                                "                    texto16='" & "Hasta: " & hasta.ToShortDateString & "'")

    End Sub

    ''' <summary>
    ''' Runs the hourly listing without freezing the UI, and returns only after the worker thread
    ''' has finished. Passing _CodEmpleado as -1, or any value of 0 or less, applies no employee
    ''' filter.
    ''' </summary>
    Public Sub CrearListadoOcupacionXHoras(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional ByVal _CodEmpleado As Long = -1, Optional _NomEmp As String = "")
        ' A new instance carries the connections and settings plus the filter values. The worker
        ' thread reads its fields, not those of this form.
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codEmpleado = _CodEmpleado
        mCargarDatos.nomEmpleado = _NomEmp

        ' The private parameterless overload runs on the new instance in the background thread.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoOcupacionXHoras)
        mThreadCarga.Start()
        Dim form As New frmEspera(con, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        form.Show()
        Dim carga As Boolean = True
        ' Polls the thread and calls DoEvents on each pass so the wait form keeps repainting. Once
        ' IsAlive turns false, the form is closed and the loop ends.
        Do
            carga = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not carga Then
                form.Cerrar()
            End If
        Loop While carga

    End Sub

    ''' <summary>
    ''' Builds one informes row per day for factura sales (numerico2 = 1) and one per day for boleta
    ''' sales (numerico2 = 2). The hourly sale counts go into text columns and the day total into
    ''' numerico1. Abono totals are collected per day and merged into numerico1 after the rows are
    ''' stored.
    ''' </summary>
    Private Sub CrearListadoOcupacionXHoras()
        Dim ConsultaFactura As String
        Dim dr As DataTableReader
        Dim hayDatos As Boolean = False
        Dim hayDatosBoleta As Boolean = False
        ' The refunds are totalled per day, so each day's row gets only its own.
        Dim totalAbono As New Dictionary(Of Date, Double)
        Dim totalAbonoPERU As New Dictionary(Of Date, Double)

        ' Informes is emptied before Fill, so dt starts empty and Update inserts only this run's
        ' rows.
        bdInformes.GrabacionBD("Delete * from informes")
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)

        da.Fill(dt)

        'obtener las ventas 
        ConsultaFactura = "Select count(numero) as numVentas," &
                            "sum(total) as TotalImporte," &
                            "hour(hora) as horaVenta," &
                            "fechaventa  " &
                            " from cabecera_factura " &
                            " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Store and employee filters apply only to the header table. An employee code of 0 or less
        ' leaves all waiters in.
        If tiendaSel <> "" Then ConsultaFactura += " and cabecera_factura.tienda like '%" & TextoSQL(tiendaSel) & "'"


        If codEmpleado > 0 Then
            ConsultaFactura += " and codigo_camarero=" & codEmpleado
        End If
        ' Grouping and ordering by date, then hour, brings each day's hours in sequence. The loops
        ' below rely on this: they close a row only when the date changes.
        ConsultaFactura += " group by fechaventa,hour(hora) order by fechaventa,hour(hora)"

        dr = bd.ConsultaBD_DataTableReader(ConsultaFactura)
        Dim row As DataRow
        Dim fecha As Date
        ' The row is created before the first read so that the loop can keep filling it.
        row = dt.NewRow
        If dr.Read Then
            Dim HoraVenta As Integer = dr("horaVenta")
            ' Hours 4 to 7 are folded into hour 0. Then 0 to 3 become 24 to 27, and the column
            ' index is the hour minus 6. This maps hour 8 to texto2, hour 23 to texto17, hours 0
            ' and 4 to 7 to texto18, and hour 3 to texto21.
            If HoraVenta > 3 And HoraVenta <= 7 Then
                HoraVenta = 0
            End If
            Select Case HoraVenta
                Case 0
                    HoraVenta = 24
                Case 1
                    HoraVenta = 25
                Case 2
                    HoraVenta = 26
                Case 3
                    HoraVenta = 27
            End Select
            hayDatos = True
            fecha = dr("fechaventa")
            row("fecha3") = dr("fechaventa")
            ' The count of sales is stored as text in the column for that hour.
            row("texto" & HoraVenta - 6) = dr("numventas")
            row("numerico1") = dr("totalimporte")
            row("numerico2") = 1
        End If
        ' Rows after the first either add to the current day's row or close it and start a new
        ' one.
        Do While dr.Read
            Dim HoraVenta As Integer = dr("horaVenta")
            If HoraVenta > 3 And HoraVenta <= 7 Then
                HoraVenta = 0
            End If
            Select Case HoraVenta
                Case 0
                    HoraVenta = 24
                Case 1
                    HoraVenta = 25
                Case 2
                    HoraVenta = 26
                Case 3
                    HoraVenta = 27
            End Select
            ' Several source hours can share one column, so the count is added to what is already
            ' there. For example, 2 sales at 0h and 3 at 5h on the same day leave texto18 = 5.
            ' numerico1 accumulates the day's total amount.
            If fecha = dr("fechaventa") Then
                row("texto" & HoraVenta - 6) = Val(row("texto" & HoraVenta - 6).ToString) + dr("numventas")
                row("numerico1") = row("numerico1") + dr("totalimporte")
                row("numerico2") = 1
            Else
                ' The finished day's row is added only when the next date appears. The last day is
                ' added after the loop.
                dt.Rows.Add(row)
                row = dt.NewRow
                fecha = dr("fechaventa")
                row("fecha3") = dr("fechaventa")
                row("texto" & HoraVenta - 6) = dr("numventas")
                row("numerico1") = dr("totalimporte")
                row("numerico2") = 1
            End If
        Loop
        ' Without any factura data, the empty row from before the read is not added.
        If hayDatos Then dt.Rows.Add(row)
        'fin ventas
        ConsultaFactura = "Select count(numero) as numVentas," &
                            "sum(total) as TotalImporte," &
                            "hour(hora) as horaVenta," &
                            "fechaventa  " &
                            " from cabecera_boleta " &
                            " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then ConsultaFactura += " and cabecera_boleta.tienda like '%" & TextoSQL(tiendaSel) & "'"

        If codEmpleado > 0 Then
            ConsultaFactura += " and codigo_camarero=" & codEmpleado
        End If
        ConsultaFactura += " group by fechaventa,hour(hora) order by fechaventa,hour(hora)"

        ' Same per-day build for boleta headers, flagged with numerico2 = 2. hayDatosBoleta guards
        ' the final add in the same way hayDatos does.
        dr = bd.ConsultaBD_DataTableReader(ConsultaFactura)
        hayDatosBoleta = False
        If dr.Read Then
            hayDatosBoleta = True
            row = dt.NewRow
            Dim HoraVenta As Integer = dr("horaVenta")
            If HoraVenta > 3 And HoraVenta <= 7 Then
                HoraVenta = 0
            End If
            Select Case HoraVenta
                Case 0
                    HoraVenta = 24
                Case 1
                    HoraVenta = 25
                Case 2
                    HoraVenta = 26
                Case 3
                    HoraVenta = 27
            End Select
            fecha = dr("fechaventa")
            row("fecha3") = dr("fechaventa")
            row("texto" & HoraVenta - 6) = dr("numventas")
            row("numerico1") = dr("totalimporte")
            row("numerico2") = 2
        End If
        Do While dr.Read
            Dim HoraVenta As Integer = dr("horaVenta")
            If HoraVenta > 3 And HoraVenta <= 7 Then
                HoraVenta = 0
            End If
            Select Case HoraVenta
                Case 0
                    HoraVenta = 24
                Case 1
                    HoraVenta = 25
                Case 2
                    HoraVenta = 26
                Case 3
                    HoraVenta = 27
            End Select
            If fecha = dr("fechaventa") Then
                row("texto" & HoraVenta - 6) = Val(row("texto" & HoraVenta - 6).ToString) + dr("numventas")
                row("numerico1") = row("numerico1") + dr("totalimporte")
                row("numerico2") = 2
            Else
                dt.Rows.Add(row)
                row = dt.NewRow
                fecha = dr("fechaventa")
                row("fecha3") = dr("fechaventa")
                row("texto" & HoraVenta - 6) = dr("numventas")
                row("numerico1") = dr("totalimporte")
                row("numerico2") = 2

            End If
        Loop
        If hayDatosBoleta Then dt.Rows.Add(row)
        ' First abono query: headers with pago other than -1 and CaracteristicaVenta 'DV'. They
        ' are grouped by day, hour and FacturaPeruChile so that each group can be routed by that
        ' flag.
        ConsultaFactura = "Select count(numero) as numVentas," &
                            "sum(total) as TotalImporte," &
                            "hour(hora) as horaVenta," &
                            "fechaventa, " &
                            "FacturaPeruChile  " &
                             " from cabecera_abono " &
                             " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then ConsultaFactura += " and cabecera_abono.tienda like '%" & TextoSQL(tiendaSel) & "'"


        If codEmpleado > 0 Then
            ConsultaFactura += " and codigo_camarero=" & codEmpleado
        End If
        '05/10/2011
        ConsultaFactura += " and cabecera_abono.pago <> -1"
        '30/11/2011
        ConsultaFactura += " and cabecera_abono.CaracteristicaVenta = 'DV'"

        ConsultaFactura += " group by fechaventa,hour(hora),FacturaPeruChile order by fechaventa,hour(hora)"

        dr = bd.ConsultaBD_DataTableReader(ConsultaFactura)
        hayDatosBoleta = False
        ' Groups with FacturaPeruChile false are summed per day into totalAbono, and the others
        ' into totalAbonoPERU. The hour only splits the groups; the sums are per day.
        If dr.Read Then
            hayDatosBoleta = True
            If dr("FacturaPeruChile") = False Then
                SumarAlDia(totalAbono, dr("fechaventa"), dr("totalimporte"))
            Else
                SumarAlDia(totalAbonoPERU, dr("fechaventa"), dr("totalimporte"))
            End If

        End If
        Do While dr.Read
            If dr("FacturaPeruChile") = False Then
                SumarAlDia(totalAbono, dr("fechaventa"), dr("totalimporte"))
            Else
                SumarAlDia(totalAbonoPERU, dr("fechaventa"), dr("totalimporte"))
            End If

        Loop
        ' Second abono query, identical except it selects CaracteristicaVenta 'MV'. Its totals are
        ' kept in separate dictionaries so they can be added rather than subtracted.
        ConsultaFactura = "Select count(numero) as numVentas," &
                            "sum(total) as TotalImporte," &
                            "hour(hora) as horaVenta," &
                            "fechaventa, " &
                            "FacturaPeruChile  " &
                             " from cabecera_abono " &
                             " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then ConsultaFactura += " and cabecera_abono.tienda like '%" & TextoSQL(tiendaSel) & "'"


        If codEmpleado > 0 Then
            ConsultaFactura += " and codigo_camarero=" & codEmpleado
        End If
        '05/10/2011
        ConsultaFactura += " and cabecera_abono.pago <> -1"
        '30/11/2011
        ConsultaFactura += " and cabecera_abono.CaracteristicaVenta = 'MV'"

        ConsultaFactura += " group by fechaventa,hour(hora),FacturaPeruChile order by fechaventa,hour(hora)"

        dr = bd.ConsultaBD_DataTableReader(ConsultaFactura)
        hayDatosBoleta = False
        ' Day totals for the 'MV' abonos, split by FacturaPeruChile like the 'DV' ones.
        Dim totalMObra As New Dictionary(Of Date, Double)
        Dim totalMObraPERU As New Dictionary(Of Date, Double)
        If dr.Read Then
            hayDatosBoleta = True
            If dr("FacturaPeruChile") = False Then
                SumarAlDia(totalMObra, dr("fechaventa"), dr("totalimporte"))
            Else
                SumarAlDia(totalMObraPERU, dr("fechaventa"), dr("totalimporte"))
            End If
        End If

        Do While dr.Read
            If dr("FacturaPeruChile") = False Then
                SumarAlDia(totalMObra, dr("fechaventa"), dr("totalimporte"))
            Else
                SumarAlDia(totalMObraPERU, dr("fechaventa"), dr("totalimporte"))
            End If

        Loop
        ' The factura and boleta day rows must be stored before AjustarDia runs, because
        ' AjustarDia updates informes rows in the database, not rows in dt.
        da.Update(dt)

        ' Each refund total covers one day and goes only to that day's row. Flag 1 targets
        ' invoice rows. Zero or negative day totals are skipped.
        For Each dia In totalAbono
            ' 'DV' totals are subtracted and 'MV' totals added, with flag 2 for the
            ' FacturaPeruChile groups. For example, a factura row with numerico1 = 500 and a 'DV'
            ' total of 40 for that day ends at 460. A day with no matching row is left unchanged.
            If dia.Value > 0 Then AjustarDia(-dia.Value, 1, dia.Key)
        Next
        For Each dia In totalAbonoPERU
            If dia.Value > 0 Then AjustarDia(-dia.Value, 2, dia.Key)
        Next
        For Each dia In totalMObra
            If dia.Value > 0 Then AjustarDia(dia.Value, 1, dia.Key)
        Next
        For Each dia In totalMObraPERU
            If dia.Value > 0 Then AjustarDia(dia.Value, 2, dia.Key)
        Next


        ' The title written to texto30 gets the employee name appended when one was passed. For
        ' example, "Ocupacion Por Horas Ana".
        Dim nombreListado As String
        nombreListado = "Ocupacion Por Horas"
        If nomEmpleado.Length > 0 Then
            nombreListado += " " & nomEmpleado
        End If

        ' These header values are written to every stored row: company name, blank texto34, title,
        ' and the start and end dates as dd/MM/yyyy in texto28 and texto29.
        bdInformes.GrabacionBD("update informes set texto35= '" & TextoSQL(Emp_Nombre) & "', " &
                    "                    TEXTO34= ' '," &
                    "                    TEXTO30= '" & TextoSQL(nombreListado) & "'," &
                    "                    texto28= '" & desde.ToString("dd/MM/yyyy") & "'," &
                    "                    texto29= '" & hasta.ToString("dd/MM/yyyy") & "'")
        If migracion Then bdInformes.GrabacionBD("update informes set texto33= '" & "Tienda = " & TextoSQL(tiendaSel) & "'")


    End Sub

    ''' <summary>Adds importe to the day's total.</summary>
    Private Shared Sub SumarAlDia(ByVal totales As Dictionary(Of Date, Double), ByVal dia As Date, ByVal importe As Double)
        ' The first amount for a day creates its entry, and later ones add to it. For example, 10
        ' then 5 on the same date leave 15.
        If totales.ContainsKey(dia) Then
            totales(dia) += importe
        Else
            totales(dia) = importe
        End If
    End Sub

    ''' <summary>Adds importe to numerico1 of the stored informes rows of that day with that numerico2 flag.</summary>
    Private Sub AjustarDia(ByVal importe As Double, ByVal marca As Integer, ByVal dia As Date)
        ' OleDb parameters are positional, so they must be added in the order of the ? marks:
        ' amount, flag, date. A negative amount lowers numerico1. For example, -15 turns 100 into
        ' 85 on every row with that numerico2 and fecha3.
        Using cmd As New OleDbCommand("update informes set numerico1=numerico1+? where numerico2=? and fecha3=?", conexionInformes)
            cmd.Parameters.AddWithValue("?", importe)
            cmd.Parameters.AddWithValue("?", marca)
            cmd.Parameters.AddWithValue("?", dia)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Duplica las comillas simples para usar el texto dentro de una cadena SQL.
    ''' </summary>
    Private Shared Function TextoSQL(ByVal valor As String) As String
        ' For example, O'Brien becomes O''Brien, which stays one literal inside the quoted SQL
        ' strings built above.
        Return Replace(valor, "'", "''")
    End Function
End Class
