' Builds the data for a profit report by filling the informes table of the reports connection and
' then stamping header text on it. CrearListadoBeneficios first empties informes and, for a
' migrated install whose start date is not after the migration date, lets a
' Listados_Caja_Ventas_Tpv.Listados_Estadisticas instance run its own profit listing. It then runs
' three queries (sales in cabecera_factura, sales in cabecera_factura_1, credit notes in
' cabecera_abono) and maps every row onto the generic texto/numerico columns of one in-memory
' DataTable, which is written back in a single Update. CrearListadoBeneficiosServicios runs a
' services listing on a worker thread in a fresh instance while a wait form is shown, and opens
' the report only after that thread ends.
Imports System.Data.OleDb
Imports Utilidades

Partial Public Class Listados_Estadisticas

#Region "Beneficio"
    ''' <summary>
    ''' Reads the instance fields desde, hasta, tiendaSel, codProveedor, tipo_Programa, migracion
    ''' and formatoFecha, so they must be set before the call. The order matters: delete, optional
    ''' delegated listing, Fill, the three appends, Update, and finally the bulk updates that apply
    ''' to every row in informes.
    ''' </summary>
    Private Sub CrearListadoBeneficios()
        ' Only created when HaMigrado is true and desde is on or before fechaMigracion; it
        ' receives the same desde..hasta range, store and supplier as this listing.
        Dim list_aux As Listados_Caja_Ventas_Tpv.Listados_Estadisticas
        'Grabamos los datos de presentación en la BD
        'Borramos todos los datos
        Me.bdInformes.GrabacionBD("Delete from informes")

        Dim drInformes As DataTableReader
        Dim dt As DataTable
        Dim da As OleDbDataAdapter
        Dim cmdbInsert As OleDbCommandBuilder
        Dim Sql As String
        ' Doubling apostrophes lets the store text sit inside the quoted SQL literals used by the
        ' LIKE filters and by texto33. For example, a store named O'Neil becomes O''Neil.
        Dim tiendaSql As String = Replace(tiendaSel, "'", "''")

        'Primero paso los anteriores a la migración
        If Me.HaMigrado Then
            If desde <= fechaMigracion Then
                list_aux = New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(Me.conexion, Me.conexionInformes, idiomaTrad, Me.tipo_Programa, Me.migracion, desde, hasta, list_completo, tiendaSel, CInt(codProveedor))
                ' When continuar is false the delegated listing is skipped and only the queries
                ' below contribute rows.
                If list_aux.continuar Then
                    list_aux.CrearListadoBeneficios()
                End If
            End If
            'Si la fecha desde es posterior a la fecha de migración no necesito hacer nada
        End If


        'Select de los datos para el informe
        dt = New DataTable
        ' Fill runs after the delegated call, so rows already in informes at that moment are
        ' loaded too. Fill also gives dt the informes schema, so NewRow has the texto and numerico
        ' columns used below.
        da = New OleDbDataAdapter("Select * from informes", conexionInformes)
        cmdbInsert = New OleDb.OleDbCommandBuilder(da)
        ' Update later sends only rows in the Added state through this insert command. Rows loaded
        ' by Fill stay Unchanged and are not inserted again.
        da.InsertCommand = cmdbInsert.GetInsertCommand(True)
        da.Fill(dt)
        'Ventas
        Sql = ""
        ' Sales query using Access-style #date# literals and nested inner joins. A detail line
        ' whose product has no supplier row, or that has no matching header, is dropped. Only
        ' tipo_venta='P' sales are taken.
        Sql = "Select productos.codigo as codprod," &
                "       productos.nombre as nomprod," &
                "       productos.codigobarras," &
                "       productos.codigocliente," &
                "       productos.coste as costeActual," &
                "        detalle_factura.precio as precioventa," &
                "        detalle_factura.unidades," &
                "        detalle_factura.coste," &
                "        proveedores.codigo as codproveedor," &
                "        proveedores.nombre as nomproveedor" &
                "   from cabecera_factura inner join (detalle_factura inner join (productos " &
                "inner join proveedores on productos.proveedor = proveedores.codigo) " &
                "on detalle_Factura.codigo = productos.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
                " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and tipo_venta='P'"
        ' For TALLACOLOR or ZAPATERIA programs the query is replaced by one that also returns
        ' codproductotextil and does not filter on tipo_venta.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            Sql = "Select productos.codigo as codprod," &
                    "       productos.nombre as nomprod," &
                    "       productos.codigobarras," &
                    "       productos.codigocliente," &
                    "       productos.coste as costeActual," &
                    "        detalle_factura.precio as precioventa," &
                    "        detalle_factura.unidades," &
                    "        detalle_factura.coste," &
                    "        proveedores.codigo as codproveedor," &
                    "        proveedores.nombre as nomproveedor," &
                    "        detalle_factura.codproductotextil" &
                    "   from cabecera_factura inner join (detalle_factura inner join (productos " &
                    "inner join proveedores on productos.proveedor = proveedores.codigo) " &
                    "on detalle_Factura.codigo = productos.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
                    " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        ' A value of -1 or lower means no supplier filter; otherwise the number is appended
        ' directly to the WHERE clause.
        If codProveedor > -1 Then
            Sql = Sql & " and productos.proveedor = " & codProveedor
        End If
        If tiendaSel <> "" Then
            ' LIKE '%x' matches store values that end with the selected text, and the filter is
            ' applied to all four joined tables. An empty tiendaSel adds no store filter at all.
            Sql = Sql & " and cabecera_factura.tienda like '%" & tiendaSql & "' and detalle_factura.tienda like '%" & tiendaSql & "' and productos.tienda like '%" & tiendaSql & "' and proveedores.tienda like '%" & tiendaSql & "'"
        End If
        ' drInformes is reused by all three queries; each While loop reads one result to its end
        ' before the variable is reassigned.
        drInformes = DataConnection.ConsultaBD_DataTableReader(Sql)

        Dim rw As DataRow
        Dim DescTallaColor As String
        ' Reset to zero before each lookup and then written into numerico3, so the lookup must
        ' fill it in for the variant cost to be other than zero.
        Dim Coste_Prod_TyC As Double = 0.0

        While drInformes.Read
            rw = dt.NewRow()
            ' texto1 holds the client code unless the barcode is present and non-empty. For
            ' example, a barcode of "" keeps the client code.
            rw.Item("texto1") = drInformes("codigocliente")
            If Not IsDBNull(drInformes("codigobarras")) Then
                If drInformes("codigobarras").ToString.Length > 0 Then
                    rw.Item("texto1") = drInformes("codigobarras")
                End If
            End If
            rw.Item("texto2") = drInformes("nomprod")
            rw.Item("texto3") = drInformes("nomproveedor")
            ' Column mapping shared by all three loops: numerico1 is the supplier code, numerico2
            ' the units, numerico3 the unit cost, numerico4 the sale price, and numerico5 and
            ' texto5 the product code.
            rw.Item("numerico1") = drInformes("codproveedor")
            rw.Item("numerico2") = drInformes("unidades")

            ' Cost falls back from the line cost to the product's current cost, then to 0. For
            ' example, a null line cost with a costeActual of 3.5 stores 3.5.
            If Not IsDBNull(drInformes("coste")) Then
                rw.Item("numerico3") = IIf(IsDBNull(drInformes("coste")), 0, drInformes("coste"))
            Else
                rw.Item("numerico3") = IIf(IsDBNull(drInformes("costeActual")), 0, drInformes("costeActual"))
            End If
            rw.Item("numerico4") = drInformes("precioventa")
            rw.Item("numerico5") = drInformes("codprod")
            rw.Item("texto5") = drInformes("codprod")

            ' Variant programs append the size/colour description to the name and key texto5 as
            ' "product|variant". For example, product 120 with variant 7 gives "120|7", so the
            ' same product in different variants stays distinguishable.
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Coste_Prod_TyC = 0.0
                DescTallaColor = Principal.ObtenerDescTallaColorXCodigoyCoste(Me.DataConnection, drInformes("codprod"), drInformes("codproductotextil"), Coste_Prod_TyC)
                rw.Item("texto2") = drInformes("nomprod") & " " & DescTallaColor
                If Not IsDBNull(drInformes("codproductotextil")) Then
                    ' The variant cost overrides the line cost only for a non-empty variant code
                    ' other than "-1". Otherwise numerico3 keeps the fallback cost from above.
                    If drInformes("codproductotextil").ToString.Length > 0 And drInformes("codproductotextil") <> "-1" Then
                        rw.Item("numerico3") = Coste_Prod_TyC
                    End If
                End If
                rw.Item("texto5") = drInformes("codprod") & "|" & drInformes("codproductotextil")
            End If

            dt.Rows.Add(rw)
        End While
        ' Same query shape against cabecera_factura_1 and detalle_factura_1. Its rows are appended
        ' to the same dt, so both invoice tables end up in one report.
        Sql = "Select productos.codigo as codprod," &
                "       productos.nombre as nomprod," &
                "       productos.codigobarras," &
                "       productos.codigocliente," &
                "       productos.coste as costeActual," &
                "        detalle_factura_1.precio as precioventa," &
                "        detalle_factura_1.unidades," &
                "        detalle_factura_1.coste," &
                "        proveedores.codigo as codproveedor," &
                "        proveedores.nombre as nomproveedor" &
                "   from cabecera_factura_1 inner join (detalle_factura_1 inner join (productos " &
                "inner join proveedores on productos.proveedor = proveedores.codigo) " &
                "on detalle_factura_1.codigo = productos.codigo) on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
                " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and tipo_venta='P'"
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            Sql = "Select productos.codigo as codprod," &
                    "       productos.nombre as nomprod," &
                    "       productos.codigobarras," &
                    "       productos.codigocliente," &
                    "       productos.coste as costeActual," &
                    "        detalle_factura_1.precio as precioventa," &
                    "        detalle_factura_1.unidades," &
                    "        detalle_factura_1.coste," &
                    "        proveedores.codigo as codproveedor," &
                    "        proveedores.nombre as nomproveedor," &
                    "        detalle_factura_1.codproductotextil" &
                    "   from cabecera_factura_1 inner join (detalle_factura_1 inner join (productos " &
                    "inner join proveedores on productos.proveedor = proveedores.codigo) " &
                    "on detalle_factura_1.codigo = productos.codigo) on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
                    " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        If codProveedor > -1 Then
            Sql = Sql & " and productos.proveedor = " & codProveedor
        End If
        If tiendaSel <> "" Then
            Sql = Sql & " and cabecera_factura_1.tienda like '%" & tiendaSql & "' and detalle_factura_1.tienda like '%" & tiendaSql & "' and productos.tienda like '%" & tiendaSql & "' and proveedores.tienda like '%" & tiendaSql & "'"
        End If
        drInformes = DataConnection.ConsultaBD_DataTableReader(Sql)

        ' Identical row mapping to the first sales loop, including the cost fallback and the
        ' variant handling.
        While drInformes.Read
            rw = dt.NewRow()
            rw.Item("texto1") = drInformes("codigocliente")
            If Not IsDBNull(drInformes("codigobarras")) Then
                If drInformes("codigobarras").ToString.Length > 0 Then
                    rw.Item("texto1") = drInformes("codigobarras")
                End If
            End If
            rw.Item("texto2") = drInformes("nomprod")
            rw.Item("texto3") = drInformes("nomproveedor")
            rw.Item("numerico1") = drInformes("codproveedor")
            rw.Item("numerico2") = drInformes("unidades")

            If Not IsDBNull(drInformes("coste")) Then
                rw.Item("numerico3") = IIf(IsDBNull(drInformes("coste")), 0, drInformes("coste"))
            Else
                rw.Item("numerico3") = IIf(IsDBNull(drInformes("costeActual")), 0, drInformes("costeActual"))
            End If
            rw.Item("numerico4") = drInformes("precioventa")
            rw.Item("numerico5") = drInformes("codprod")
            rw.Item("texto5") = drInformes("codprod")

            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Coste_Prod_TyC = 0.0
                DescTallaColor = Principal.ObtenerDescTallaColorXCodigoyCoste(Me.DataConnection, drInformes("codprod"), drInformes("codproductotextil"), Coste_Prod_TyC)
                rw.Item("texto2") = drInformes("nomprod") & " " & DescTallaColor
                If Not IsDBNull(drInformes("codproductotextil")) Then
                    If drInformes("codproductotextil").ToString.Length > 0 And drInformes("codproductotextil") <> "-1" Then
                        rw.Item("numerico3") = Coste_Prod_TyC
                    End If
                End If
                rw.Item("texto5") = drInformes("codprod") & "|" & drInformes("codproductotextil")
            End If

            dt.Rows.Add(rw)
        End While
        'ABONOS
        Sql = "Select productos.codigo as codprod," &
                "       productos.nombre as nomprod," &
                "       productos.codigobarras," &
                "       productos.codigocliente," &
                "       productos.coste as costeActual," &
                "        cabecera_abono.CaracteristicaVenta," &
                "        detalle_abono.precio as precioventa," &
                "        detalle_abono.unidades," &
                "        detalle_abono.coste," &
                "        proveedores.codigo as codproveedor," &
                "        proveedores.nombre as nomproveedor" &
                "   from cabecera_abono inner join (detalle_abono inner join (productos " &
                "inner join proveedores on productos.proveedor = proveedores.codigo) " &
                "on detalle_abono.codigo = productos.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
                " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and tipo_venta='P'"
        ' Credit-note query for variant programs. As with the sales queries, it adds
        ' codproductotextil and drops the tipo_venta filter.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            Sql = "Select productos.codigo as codprod," &
                    "       productos.nombre as nomprod," &
                    "       productos.codigobarras," &
                    "       productos.codigocliente," &
                    "       productos.coste as costeActual," &
                    "        detalle_abono.precio as precioventa," &
                    "        cabecera_abono.CaracteristicaVenta," &
                    "        detalle_abono.unidades," &
                    "        detalle_abono.coste," &
                    "        proveedores.codigo as codproveedor," &
                    "        proveedores.nombre as nomproveedor," &
                    "        detalle_abono.codproductotextil" &
                    "   from cabecera_abono inner join (detalle_abono inner join (productos " &
                    "inner join proveedores on productos.proveedor = proveedores.codigo) " &
                    "on detalle_abono.codigo = productos.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
                    " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        ' Supplier and store filters are built as in the sales queries, but here they apply to the
        ' abono tables.
        If codProveedor > -1 Then
            Sql = Sql & " and productos.proveedor = " & codProveedor
        End If
        If tiendaSel <> "" Then
            Sql = Sql & " and cabecera_abono.tienda like '%" & tiendaSql & "' and detalle_abono.tienda like '%" & tiendaSql & "' and productos.tienda like '%" & tiendaSql & "' and proveedores.tienda like '%" & tiendaSql & "'"
        End If

        drInformes = DataConnection.ConsultaBD_DataTableReader(Sql)

        While drInformes.Read
            ' A null CaracteristicaVenta is treated as "MV", which selects the first branch below.
            Dim carVenta As String = IIf(IsDBNull(drInformes("CaracteristicaVenta")), "MV", drInformes("CaracteristicaVenta"))
            rw = dt.NewRow()
            rw.Item("texto1") = drInformes("codigocliente")
            If Not IsDBNull(drInformes("codigobarras")) Then
                If drInformes("codigobarras").ToString.Length > 0 Then
                    rw.Item("texto1") = drInformes("codigobarras")
                End If
            End If
            rw.Item("texto2") = drInformes("nomprod")
            rw.Item("texto3") = drInformes("nomproveedor")
            rw.Item("numerico1") = drInformes("codproveedor")
            ' For "MV" credit notes the price is kept as stored. A negative price marks a return:
            ' cost is set to 0 and units are forced negative, so units of 2 or -2 both become -2.
            ' Otherwise cost uses the usual fallback and units are kept as stored.
            If carVenta = "MV" Then
                rw.Item("numerico4") = drInformes("precioventa")
                If drInformes("precioventa") < 0 Then
                    'Es una devolución. En este caso, no necesito el precio de costo, porque lo voy a insertar siempre en negativo
                    rw.Item("numerico3") = 0
                    rw.Item("numerico2") = Math.Abs(drInformes("unidades")) * -1
                Else
                    If Not IsDBNull(drInformes("coste")) Then
                        rw.Item("numerico3") = IIf(IsDBNull(drInformes("coste")), 0, drInformes("coste"))
                    Else
                        rw.Item("numerico3") = IIf(IsDBNull(drInformes("costeActual")), 0, drInformes("costeActual"))
                    End If
                    rw.Item("numerico2") = drInformes("unidades")
                End If
            Else
                ' For any other characteristic, units and price are both negated while cost stays
                ' positive. For example, 1 unit at 10 becomes -1 unit at -10.
                rw.Item("numerico2") = -drInformes("unidades")
                If Not IsDBNull(drInformes("coste")) Then
                    rw.Item("numerico3") = IIf(IsDBNull(drInformes("coste")), 0, drInformes("coste"))
                Else
                    rw.Item("numerico3") = IIf(IsDBNull(drInformes("costeActual")), 0, drInformes("costeActual"))
                End If
                rw.Item("numerico4") = -drInformes("precioventa")
            End If

            rw.Item("numerico5") = drInformes("codprod")
            rw.Item("texto5") = drInformes("codprod")

            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                ' Unlike the sales loops, the variant block here runs only when codproductotextil
                ' is not null. Otherwise the plain name and plain texto5 are kept.
                If Not IsDBNull(drInformes("codproductotextil")) Then
                    Coste_Prod_TyC = 0.0
                    DescTallaColor = Principal.ObtenerDescTallaColorXCodigoyCoste(Me.DataConnection, drInformes("codprod"), drInformes("codproductotextil"), Coste_Prod_TyC)
                    rw.Item("texto2") = drInformes("nomprod") & " " & DescTallaColor
                    If drInformes("codproductotextil").ToString.Length > 0 And drInformes("codproductotextil") <> "-1" Then
                        rw.Item("numerico3") = Coste_Prod_TyC
                    End If
                    rw.Item("texto5") = drInformes("codprod") & "|" & drInformes("codproductotextil")
                End If
            End If


            dt.Rows.Add(rw)
        End While

        ' Single write of every row added by the three loops, using the insert command prepared
        ' after the Fill.
        da.Update(dt)
        'Pongo los campos que faltan por rellenar
        Me.bdInformes.GrabacionBD("update informes set texto35='" & Replace(Emp_Nombre, "'", "''") & "', texto34='" & Replace(espacio, "'", "''") & "'")
        'Sólo en el caso de que se introduzca el programa por tiendas
        If migracion = True Then
            ' These UPDATEs have no WHERE clause, so they stamp every row in informes, including
            ' rows this method did not add. The store label is written only when migracion is
            ' true.
            Me.bdInformes.GrabacionBD("update informes set texto33='Tienda = " & tiendaSql & "'")
        End If
        ' Dates are formatted with ToShortDateString, so the labels follow the current culture.
        Me.bdInformes.GrabacionBD("update informes set texto15='Desde: " & desde.ToShortDateString & "', " &
                                    "                    texto16='Hasta: " & hasta.ToShortDateString & "'")
    End Sub
#End Region

#Region "BeneficioServicios"
    ''' <summary>
    ''' Copies the date range and store into a new Listados_Estadisticas built with this form's
    ''' connections and wait-form settings, then runs the listing on that instance from a worker
    ''' thread.
    ''' </summary>
    Public Sub CrearListadoBeneficiosServicios(desde As Date, hasta As Date, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(Me.conexion, Me.conexionInformes, Me.posicionEspera, Me.tamañoEspera, Me.colorEspera, Me.tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        ' The thread is kept in mThreadCarga so the loop below can poll IsAlive.
        Me.mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoBeneficiosServicios)

        Me.mThreadCarga.Start()
        ' The wait form is shown only after the thread has started, so a very fast listing may
        ' already be finished when the form first appears.
        Dim frmE As New frmEspera(Me.conexion, Me.posicionEspera, Me.tamañoEspera, Me.colorEspera, Me.tamEspera, idiomaTrad, Me.migracion)
        frmE.Show()
        ' Application.DoEvents keeps the UI thread pumping messages while it polls the worker. The
        ' form is closed on the same check that ends the loop, so MostrarReport runs only after
        ' the listing thread has finished.
        Dim esta_vivo As Boolean = True
        Do
            esta_vivo = Me.mThreadCarga.IsAlive
            Application.DoEvents()
            If esta_vivo = False Then
                frmE.Cerrar()
            End If
        Loop While esta_vivo
        'Cargo el informe
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosServicios.rdlc")

    End Sub
#End Region

End Class
