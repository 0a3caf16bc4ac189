' Builds the profit-by-section listing in two stages. The public entry copies its filters onto a
' fresh Listados_Estadisticas instance, runs that instance's private loader on a worker thread
' while a wait form stays responsive, and then opens the RDLC report. The loader empties the
' informes table and reads line items from three sources: the invoice tables, the second set of
' invoice tables and the credit-note tables. It stages one informes row per result row and then
' inserts them all at once. It finally stamps company, shop and date-range labels on every row.
' CrearListadoBeneficios launches a supplier-filtered listing the same way.
Imports System.Data.OleDb
Imports Utilidades
Imports Microsoft.Reporting.WinForms
Imports System.Threading
Imports Listados_caja_ventas_TPV.Principal

Partial Public Class Listados_Estadisticas

    ''' <summary>
    ''' A seccion of -1 or lower means all sections. An empty tiendaSel means no shop filter. Both
    ''' are handed to the worker through fields, not arguments.
    ''' </summary>
    Public Sub CrearListadoBeneficiosXSeccion(ByVal desde As Date, ByVal hasta As Date, ByVal seccion As Long, ByVal tiendaSel As String)
        ' The worker runs on its own instance, built from this one's connection, wait-form and
        ' program settings. The filters it reads must be set on that instance before Start is
        ' called.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera,
                                             tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codSeccion = seccion
        ' A ThreadStart target can take no arguments, so it points at the parameterless private
        ' overload, which reads desde, hasta, codSeccion and tiendaSel from the fields set above.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoBeneficiosXSeccion)
        mThreadCarga.Start()
        ' The wait form is shown only after the thread has started, so loading and display run in
        ' parallel.
        Dim f2 = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        f2.Show()
        Dim noSalir As Boolean
        noSalir = True
        ' The loop polls IsAlive and calls DoEvents instead of blocking, so the wait form keeps
        ' repainting. When the thread has ended, the form is closed and the loop exits on that
        ' same pass.
        Do While (noSalir = True)
            noSalir = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If noSalir = False Then
                f2.Cerrar()
            End If
        Loop
        ' This runs only after the worker has finished, so the report reads a fully written
        ' informes table.
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosXSeccion.rdlc")
    End Sub

    ''' <summary>
    ''' Fills informes for the section report. It must run with desde, hasta, codSeccion and
    ''' tiendaSel already set on this instance.
    ''' </summary>
    Private Sub CrearListadoBeneficiosXSeccion()
        ' Clears the previous run's rows so the report shows only this listing. This must happen
        ' before Fill, or old rows would load into dt as well.
        bdInformes.GrabacionBD("Delete from informes")
        Dim dr As DataTableReader
        Dim dt As New DataTable
        ' Selecting from informes gives dt the table's columns. The command builder then produces
        ' the INSERT that adap.Update uses at the end for every row added here.
        Dim adap As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cmdBldr As New OleDbCommandBuilder(adap)
        adap.InsertCommand = cmdBldr.GetInsertCommand(True)
        adap.Fill(dt)

        ' select1 is rebuilt from scratch for each of the three sources, and each time it gets the
        ' same section and shop filters appended.
        Dim select1 As String = ""


        '***************************VENTAS********************************************************
        select1 = "Select productos.codigo as codprod, " &
                  "      productos.nombre as nomprod, " &
                  "      productos.codigobarras, " &
                  "      productos.codigocliente, " &
                  "      productos.coste as costeActual, " &
                  "       detalle_factura.precio as precioventa, " &
                  "       detalle_factura.unidades, " &
                  "       detalle_factura.coste, " &
                  "       seccion.codigo as codseccion, " &
                  "       seccion.nombre as nomseccion " &
                  "  from cabecera_factura inner join (detalle_factura inner join " &
                  "(productos inner join seccion on productos.seccion = seccion.codigo) " &
                  "on detalle_Factura.codigo = productos.codigo) " &
                  "on detalle_factura.num_factura = cabecera_factura.numero " &
                  " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Size/colour programs replace the base query with one that also returns
        ' codproductotextil, which the loop below needs to describe and cost the variant.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            select1 = "Select productos.codigo as codprod, " &
                  "      productos.nombre as nomprod, " &
                  "      productos.codigobarras, " &
                  "      productos.codigocliente, " &
                  "      productos.coste as costeActual, " &
                  "       detalle_factura.precio as precioventa, " &
                  "       detalle_factura.unidades, " &
                  "       detalle_factura.coste, " &
                  "       seccion.codigo as codseccion, " &
                  "       seccion.nombre as nomseccion, " &
                  "       detalle_factura.codproductotextil " &
                  "  from cabecera_factura inner join (detalle_factura inner join " &
                  "(productos inner join seccion on productos.seccion = seccion.codigo) " &
                  "on detalle_Factura.codigo = productos.codigo) " &
                  "on detalle_factura.num_factura = cabecera_factura.numero " &
                  " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
            End If
        ' Any code of 0 or above restricts the listing to one section. For example, 5 appends "and
        ' productos.seccion = 5".
        If codSeccion > -1 Then
            select1 = select1 & " and productos.seccion = " & codSeccion
        End If
        ' Each of the four joined tables must have a tienda ending in tiendaSel, because the
        ' pattern is '%' followed by the value. For example, "T1" matches "T1" and "ALMT1". Quotes
        ' are doubled so the value stays inside the literal.
        If tiendaSel <> "" Then
            select1 = select1 &
                " and cabecera_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and detalle_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and productos.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and seccion.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        ' Source data is read through DataConnection, while results go to the informes database
        ' through conexionInformes and bdInformes.
        dr = DataConnection.ConsultaBD_DataTableReader(select1)
        While dr.Read()

            Dim dw As DataRow
            dw = dt.NewRow
            ' texto1 holds the client code, which is overwritten by the barcode whenever the
            ' barcode is present and non-empty.
            dw("texto1") = dr("codigocliente")
            If (IsDBNull(dr("codigobarras"))) = False Then
                If dr("codigobarras").ToString.Length > 0 Then dw("texto1") = dr("codigobarras")
            End If
            dw("texto2") = dr("nomprod")
            dw("texto3") = dr("nomseccion")
            dw("numerico1") = dr("codseccion")
            dw("numerico2") = dr("unidades")

            ' numerico3 takes the cost stored on the sale line. If that is null, it takes the
            ' product's current cost, and if that is null too, it takes 0.
            If (IsDBNull(dr("coste"))) = False Then
                dw("numerico3") = IIf(IsDBNull(dr("coste")), 0, dr("coste"))
            Else
                dw("numerico3") = IIf(IsDBNull(dr("costeActual")), 0, dr("costeActual"))
            End If
            ' numerico4 is the line's sale price as stored, and numerico2 above is the units, both
            ' positive for sales.
            dw("numerico4") = dr("precioventa")
            dw("numerico5") = dr("codprod")
            ' By default the key is just the product code. Size/colour programs replace it below.
            dw("texto5") = dr("codprod")
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Dim costetextil As Double = 0
                ' costetextil starts at 0 and is passed in with the product and variant codes. The
                ' returned text is appended to the product name.
                Dim nomproducto As String = ObtenerDescTallaColorXCodigoyCoste(DataConnection, CLng(dr("codprod")), dr("codproductotextil"), costetextil)
                dw("texto2") = dr("nomprod") & " " & nomproducto

                If (IsDBNull(dr("codproductotextil"))) = False Then
                    ' An empty variant code or "-1" means no specific variant, so the line or
                    ' current cost chosen above is kept.
                    If (dr("codproductotextil").ToString.Length > 0 And dr("codproductotextil") <> "-1") Then
                        dw("numerico3") = costetextil
                    End If
                End If
                ' The product code and variant code are joined, so each variant gets its own key.
                ' For example, product 12 with variant 7 gives "12|7".
                dw("texto5") = dr("codprod") & "|" & dr("codproductotextil")
            End If
            ' Rows are only staged in dt here. Nothing reaches the informes table until
            ' adap.Update.
            dt.Rows.Add(dw)
        End While
        '***************************VENTAS1********************************************************
        select1 = "Select productos.codigo as codprod, " &
                 "      productos.nombre as nomprod, " &
                 "      productos.codigobarras, " &
                 "      productos.codigocliente, " &
                 "      productos.coste as costeActual, " &
                 "       detalle_factura_1.precio as precioventa, " &
                 "       detalle_factura_1.unidades, " &
                 "       detalle_factura_1.coste, " &
                 "       seccion.codigo as codseccion, " &
                 "       seccion.nombre as nomseccion " &
                 "  from cabecera_factura_1 inner join (detalle_factura_1 inner join " &
                 "(productos inner join seccion on productos.seccion = seccion.codigo) " &
                 "on detalle_factura_1.codigo = productos.codigo) " &
                 "on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
                 " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' The second set of invoice tables (cabecera_factura_1 / detalle_factura_1) goes through
        ' the same query variant, filters and row mapping as the first, so both end up in one
        ' listing.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            select1 = "Select productos.codigo as codprod, " &
                  "      productos.nombre as nomprod, " &
                  "      productos.codigobarras, " &
                  "      productos.codigocliente, " &
                  "      productos.coste as costeActual, " &
                  "       detalle_factura_1.precio as precioventa, " &
                  "       detalle_factura_1.unidades, " &
                  "       detalle_factura_1.coste, " &
                  "       seccion.codigo as codseccion, " &
                  "       seccion.nombre as nomseccion, " &
                  "       detalle_factura_1.codproductotextil " &
                  "  from cabecera_factura_1 inner join (detalle_factura_1 inner join " &
                  "(productos inner join seccion on productos.seccion = seccion.codigo) " &
                  "on detalle_factura_1.codigo = productos.codigo) " &
                  "on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
                  " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        If codSeccion > -1 Then
            select1 = select1 & " and productos.seccion = " & codSeccion
        End If
        If tiendaSel <> "" Then
            select1 = select1 &
                " and cabecera_factura_1.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and detalle_factura_1.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and productos.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and seccion.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        ' dr is reassigned to a new reader, and the previous one is not read again.
        dr = DataConnection.ConsultaBD_DataTableReader(select1)
        While dr.Read()

            Dim dw As DataRow
            dw = dt.NewRow
            dw("texto1") = dr("codigocliente")
            If (IsDBNull(dr("codigobarras"))) = False Then
                If dr("codigobarras").ToString.Length > 0 Then dw("texto1") = dr("codigobarras")
            End If
            dw("texto2") = dr("nomprod")
            dw("texto3") = dr("nomseccion")
            dw("numerico1") = dr("codseccion")
            dw("numerico2") = dr("unidades")

            If (IsDBNull(dr("coste"))) = False Then
                dw("numerico3") = IIf(IsDBNull(dr("coste")), 0, dr("coste"))
            Else
                dw("numerico3") = IIf(IsDBNull(dr("costeActual")), 0, dr("costeActual"))
            End If
            dw("numerico4") = dr("precioventa")
            dw("numerico5") = dr("codprod")
            dw("texto5") = dr("codprod")
            ' As in the first block, every size/colour row gets the variant description and the
            ' "product|variant" key, even when the variant code is null.
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Dim costetextil As Double = 0
                Dim nomproducto As String = ObtenerDescTallaColorXCodigoyCoste(DataConnection, CLng(dr("codprod")), dr("codproductotextil"), costetextil)
                dw("texto2") = dr("nomprod") & " " & nomproducto
                If (IsDBNull(dr("codproductotextil"))) = False Then
                    If (dr("codproductotextil").ToString.Length > 0 And dr("codproductotextil") <> "-1") Then
                        dw("numerico3") = costetextil
                    End If
                End If
                ' The same "product|variant" key format as the first block, so sales from both
                ' sets of invoice tables group together.
                dw("texto5") = dr("codprod") & "|" & dr("codproductotextil")
            End If
            dt.Rows.Add(dw)
        End While
        '***************************ABONOS********************************************************
        select1 = "Select productos.codigo as codprod, " &
                  "      productos.nombre as nomprod, " &
                  "      productos.codigobarras, " &
                  "      productos.codigocliente, " &
                  "      productos.coste as costeActual, " &
                  "       detalle_abono.precio as precioventa, " &
                  "       detalle_abono.unidades, " &
                  "       detalle_abono.coste, " &
                  "       seccion.codigo as codseccion, " &
                  "       seccion.nombre as nomseccion " &
                  "  from cabecera_abono inner join (detalle_abono inner join " &
                  "(productos inner join seccion on productos.seccion = seccion.codigo) " &
                  "on detalle_abono.codigo = productos.codigo) " &
                  "on detalle_abono.num_abono = cabecera_abono.numero " &
                  " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Credit notes use the same query shape, keyed by num_abono against cabecera_abono.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            select1 = "Select productos.codigo as codprod, " &
                  "      productos.nombre as nomprod, " &
                  "      productos.codigobarras, " &
                  "      productos.codigocliente, " &
                  "      productos.coste as costeActual, " &
                  "       detalle_abono.precio as precioventa, " &
                  "       detalle_abono.unidades, " &
                  "       detalle_abono.coste, " &
                  "       seccion.codigo as codseccion, " &
                  "       seccion.nombre as nomseccion, " &
                  "       detalle_abono.codproductotextil " &
                  "  from cabecera_abono inner join (detalle_abono inner join " &
                  "(productos inner join seccion on productos.seccion = seccion.codigo) " &
                  "on detalle_abono.codigo = productos.codigo) " &
                  "on detalle_abono.num_abono = cabecera_abono.numero " &
                  " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        If codSeccion > -1 Then
            select1 = select1 & " and productos.seccion = " & codSeccion
        End If

        If tiendaSel <> "" Then
            select1 = select1 &
                " and cabecera_abono.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and detalle_abono.tienda like '%" & Replace(tiendaSel, "'", "''") &
                "' and productos.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and seccion.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        dr = DataConnection.ConsultaBD_DataTableReader(select1)
        While dr.Read()

            Dim dw As DataRow
            dw = dt.NewRow
            dw("texto1") = dr("codigocliente")
            If (IsDBNull(dr("codigobarras"))) = False Then
                If dr("codigobarras").ToString.Length > 0 Then dw("texto1") = dr("codigobarras")
            End If
            dw("texto2") = dr("nomprod")
            dw("texto3") = dr("nomseccion")
            dw("numerico1") = dr("codseccion")
            ' Units and price are negated so credit notes subtract from the totals, while cost
            ' stays positive. For example, returning 2 units at 10 gives numerico2 = -2 and
            ' numerico4 = -10.
            dw("numerico2") = -dr("unidades")

            If (IsDBNull(dr("coste"))) = False Then
                dw("numerico3") = IIf(IsDBNull(dr("coste")), 0, dr("coste"))
            Else
                dw("numerico3") = IIf(IsDBNull(dr("costeActual")), 0, dr("costeActual"))
            End If
            dw("numerico4") = -dr("precioventa")
            dw("numerico5") = dr("codprod")
            dw("texto5") = dr("codprod")
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                ' Unlike the sales blocks, the variant description and the "product|variant" key
                ' are applied only when codproductotextil is not null. Otherwise texto2 stays the
                ' plain product name and texto5 the plain product code.
                If (IsDBNull(dr("codproductotextil"))) = False Then
                    Dim costetextil As Double = 0
                    Dim nomproducto As String = ObtenerDescTallaColorXCodigoyCoste(DataConnection, CLng(dr("codprod")), dr("codproductotextil"), costetextil)
                    dw("texto2") = dr("nomprod") & " " & nomproducto

                    If dr("codproductotextil").ToString.Length > 0 And dr("codproductotextil") <> "-1" Then
                        dw("numerico3") = costetextil
                    End If
                    dw("texto5") = dr("codprod") & "|" & dr("codproductotextil")
                End If
            End If
            dt.Rows.Add(dw)
        End While

        ' This inserts every row staged from all three sources into informes in one pass, using
        ' the generated INSERT command.
        adap.Update(dt)
        ' These updates have no WHERE clause, so the company name and espacio are written onto
        ' every row the report will read.
        bdInformes.GrabacionBD("update informes set texto35='" & Replace(Emp_Nombre, "'", "''") & "', texto34='" & Replace(espacio, "'", "''") & "'")
        ' The shop label in texto33 is added only when migracion is set, and it shows tiendaSel as
        ' given, even when empty.
        If migracion = True Then
            bdInformes.GrabacionBD("update informes set texto33='Tienda = " & Replace(tiendaSel, "'", "''") & "'")
        End If
        ' The date labels use the current culture's short date format, unlike the query, which
        ' uses formatoFecha.
        bdInformes.GrabacionBD("update informes set texto15='Desde: " & desde.ToShortDateString & "', " &
                                "                   texto16='Hasta: " & hasta.ToShortDateString & "'")
    End Sub
    ''' <summary>
    ''' Uses the same launch pattern as the section listing, but passes a supplier code through
    ''' codProveedor and starts the instance's parameterless CrearListadoBeneficios.
    ''' </summary>
    Public Sub CrearListadoBeneficios(ByVal desde As Date, ByVal hasta As Date, ByVal proveedor As Long, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera,
                                                  tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codProveedor = proveedor
        ' The thread target is the new instance's overload, so it reads the fields assigned just
        ' above.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoBeneficios)
        mThreadCarga.Start()
        Dim f2 = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        f2.Show()
        Dim noSalir As Boolean
        noSalir = True
        ' Pumps messages until the worker ends, then closes the wait form, as in the section
        ' listing.
        Do While (noSalir = True)
            noSalir = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If noSalir = False Then
                f2.Cerrar()
            End If
        Loop
        ' Opens the general profit report once loading has finished.
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.Beneficios.rdlc")
    End Sub


End Class
