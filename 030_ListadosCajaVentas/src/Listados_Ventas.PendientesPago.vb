' Builds sales listings in the reports database's informeventa table and shows them as reports.
' Each public entry point creates a second Listados_Ventas with the same connection and display
' settings and copies its filters (tiendaSel, Desde, Hasta and sometimes List_Completo) into it.
' It runs that instance's parameterless worker on a background thread while a wait form is shown,
' then opens the report once the thread has ended. Workers load informeventa into a DataTable
' through an OleDbDataAdapter, append one new row per source record and call Update. The filter
' fields must therefore be set before the thread starts.
Imports System.Data.OleDb
Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Reads Desde, Hasta, tiendaSel and impuestoincluido from the instance; a codEmpleado of -1 or
    ''' lower lists every employee.
    ''' </summary>
    Private Sub CrearListadoHistoricoXEmpleadosDetallado_Compartidas(ByVal codEmpleado As Long)
        Dim consulta As String = ""
        Dim dr As DataTableReader
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("SELECT * FROM informeventa", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)

        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill loads existing rows as Unchanged, so the Update at the end inserts only the rows
        ' added in the loop.
        da.Fill(dt)

        consulta = "SELECT join_cabfac_lin.numserielfac as serieFactura, join_cabfac_lin.codcliente as codCliente, " _
        & " join_cabfac_lin.descuentoweb as descuentoWeb, join_cabfac_lin.codpais as codPais, join_cabfac_lin.codtienda as codTienda,  " _
        & " join_cabfac_lin.fecha as fechaFactura, " _
        & " join_cabfac_lin.codcabfac as codCabfac, " _
        & " join_cabfac_lin.codlinped as codLinped, " _
        & " join_cabfac_lin.codarticulo as codArticulo, " _
        & " join_cabfac_lin.cantidad as unidades, join_cabfac_lin.pvd as IvasinDto, " _
        & " join_cabfac_lin.pvu as ivaconDto, " _
        & " join_cabfac_lin.codempleado as codEmpleado, " _
        & " join_cabfac_lin.nomempleado as nomEmpleado, " _
        & " join_cabfac_lin.formapago as formaPago, " _
        & " join_cabfac_lin.cliente as nombreCliente, " _
        & " join_cabfac_lin.descricabfac as descripcionCabfac, " _
        & " join_cabfac_lin.descriarticulo as desArt, join_cabfac_lin.descrilinliente as descriLinLiente, " _
        & " join_cabfac_lin.importe as importeTotal, join_cabfac_lin.tasaiva0 as porcIva " _
        & " FROM join_cabfac_lin " _
        & " WHERE join_cabfac_lin.fecha BETWEEN #" & Format(Desde, formatoFecha) & "# and #" & Format(Hasta, formatoFecha) & "# "

        If codEmpleado > -1 Then
            consulta = consulta & " and join_cabfac_lin.codempleado =" & codEmpleado
        End If

        If tiendaSel <> "" Then
            ' tiendaSel must be numeric here, otherwise CLng throws before any query runs.
            Dim codTiendaSel As Long = CLng(tiendaSel)
            ' Keeps a line only if its importe equals the sum of its unfinanced cobros
            ' (codfinanciacion=0) and differs from the sum of financed ones; coalesce turns "no
            ' cobros" into 0, so an importe of 0 with no cobros passes the first test but fails
            ' the second (0 <> 0 is false).
            consulta = consulta & " and join_cabfac_lin.codtienda =" & codTiendaSel _
            & " AND join_cabfac_lin.importe = (select coalesce(sum(cobro.importe),0) from cobro where cobro.codtienda=" & codTiendaSel & " and cobro.codcabfac=join_cabfac_lin.codcabfac and cobro.codfinanciacion=0 )" _
                & " AND join_cabfac_lin.importe <> (select coalesce(sum(cobro.importe),0) from cobro where cobro.codtienda=" & codTiendaSel & " and cobro.codcabfac=join_cabfac_lin.codcabfac and cobro.codfinanciacion<>0 )"
        End If

        dr = bd.ConsultaBD_DataTableReader(consulta)

        While dr.Read
            Dim fila As DataRow = dt.NewRow
            fila("tipoLinea") = Principal.ObtenerEmpleadosVentaCompartida(bd, dr("codCabFac"), dr("codLinped"), dr("descriLinLiente"), False)
            fila("total") = dr("importeTotal")
            fila("codArt") = dr("codArticulo")
            ' Only "V" and "C" get a prefix; any other value keeps the plain article code.
            If dr("descriLinLiente") = "V" Then
                fila("codArt") = "VEN: " & dr("codArticulo")
            End If
            If dr("descriLinLiente") = "C" Then
                fila("codArt") = "CES: " & dr("codArticulo") 'texto
            End If
            fila("unidades") = dr("unidades")
            fila("desArticulo") = dr("desArt")
            ' Lines with porcIva 4 skip this block and leave ivaconDto, IvasinDto and cuota unset
            ' in the new row.
            If dr("porcIva") <> 4 Then
                ' With tax included, importe 121, pvu 10 and pvd 100 give IvasinDto 110, ivaconDto
                ' 121 - 110 = 11 and cuota 121.
                If impuestoincluido = True Then
                    'importeTotal, total-(base+cuota)
                    fila("ivaconDto") = dr("importetotal") - (dr("ivaconDto") + dr("IvasinDto"))
                    fila("IvasinDto") = dr("ivaconDto") + dr("IvasinDto")
                    fila("cuota") = dr("importetotal")
                Else
                    ' Without included tax, importe 100 and pvu+pvd 21 give ivaconDto 100,
                    ' IvasinDto 21 and cuota 121.
                    fila("ivaconDto") = dr("importetotal")
                    fila("IvasinDto") = dr("ivaconDto") + dr("IvasinDto")
                    fila("cuota") = (dr("importetotal") + (dr("ivaconDto") + dr("IvasinDto")))
                End If
            End If
            dt.Rows.Add(fila)
        End While
        Dim filasUpdate As Integer = da.Update(dt)

    End Sub

    ''' <summary>
    ''' permite imprimir los pagos pendientes que tiene un cliente
    ''' </summary>
    ''' <param name="tiendaSel"></param>
    ''' <param name="desde"></param>
    ''' <param name="hasta"></param>
    ''' <remarks></remarks>
    Public Sub CrearListadoPendientesPago(ByVal tiendaSel As String, ByVal desde As Date, ByVal hasta As Date)
        ' A separate instance gives the worker thread its own copy of the filter fields, so this
        ' object's fields are left untouched.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera,
                                           idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoPendientesPago)
        mThreadCarga.Start()
        Dim frmC As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmC.Show()
        Dim cargando As Boolean = True
        ' DoEvents keeps the UI responsive while IsAlive is polled; the wait form closes on the
        ' pass that finds the thread finished, and only then is the report shown.
        Do
            cargando = mThreadCarga.IsAlive
            Application.DoEvents()
            If cargando = False Then
                frmC.Cerrar()
            End If
        Loop While cargando = True
        MostrarReport("rpt_listados_pago_pendientes", "")
    End Sub
    Private Sub CrearListadoPendientesPago()
        Dim consulta As String = ""
        ' Emptying informeventa first means each run starts clean, and the historic step below
        ' writes into the emptied table.
        bdInformes.GrabacionBD("DELETE  * FROM informeventa ")
        Dim dr As DataTableReader

        If HaMigrado Then 'fecha hasta migracion
            ' The historic step runs only when the range starts on or before fechaMigracion, and
            ' only if that object reports continuar.
            If Not Desde > fechaMigracion Then
                Dim objHistorico As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, "", -1, -1, "", False, -1)

                If objHistorico.continuar Then
                    objHistorico.CrearListadoPendientesPago()
                End If

            End If

        End If


        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("SELECT * FROM informeventa", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)

        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill runs after the historic step, so any rows already in the table load as Unchanged
        ' and Update does not insert them again.
        da.Fill(dt)

        consulta = "SELECT cobropendiente.codTienda, cobropendiente.codFactura, cobropendiente.codPais, " _
            & " cobropendiente.fechaPrimerPago , cobropendiente.codNumpago, cobropendiente.importe," _
            & " cobropendiente.unidadespendientes, cobropendiente.formaPago, cobropendiente.descripcionCobro, formapago.nombre AS descFormaPago, formapago.descripcion AS descripcion_tpv " _
        & " from cobropendiente LEFT JOIN formapago ON cobropendiente.formaPago = formapago.codigo where cobropendiente.fechaPrimerPago BetweeN #" & Format(Desde, formatoFecha) & "# and #" & Format(Hasta, formatoFecha) & "#"

        ' The store is compared as quoted text with single quotes doubled, unlike the numeric
        ' comparison in the employee listing.
        If tiendaSel <> "" Then consulta = consulta & " and cobropendiente.codTienda = '" & Replace(tiendaSel, "'", "''") & "';"

        dr = bd.ConsultaBD_DataTableReader(consulta)
        While (dr.Read)
            Dim fila As DataRow = dt.NewRow

            fila("emp_Nombre") = Emp_Nombre
            ' In migration mode the header name is replaced by the selected store.
            If migracion Then fila("emp_nombre") = "tienda: " & tiendaSel
            fila("espacio") = espacio
            ' The generic informeventa columns are reused: codCliente holds the invoice code and
            ' codArt holds its country.
            fila("codCliente") = dr("codFactura") 'codigo de la factura
            fila("codArt") = dr("codPais") 'pais de la factura

            Dim cadena As String = Principal.obtenerDescripcionDeudaxNumFac(bd, dr("codNumpago"), Me.tiendaSel)
            ' Longer descriptions are cut to 252 characters plus "...", so the stored text is
            ' never longer than 255.
            If Len(cadena) > 255 Then
                fila("descArticulo") = Left(cadena, 252) & "..."
            Else
                fila("descArticulo") = cadena
            End If
            fila("cuota") = dr("importe") 'importeTotal
            ' The pending amount is the debt minus what has been paid against that payment number,
            ' for example 300 - 120 = 180.
            fila("IvasinDto") = dr("importe") - Principal.obtenerTotalPagadoDeudaxNumPago(bd, dr("codnumpago")) 'importe pendiente
            fila("unidades") = Principal.obtenerUltimoPagoxNumPago_texto(bd, dr("codnumpago")) 'ultimo pago
            ' The form of payment uses the formapago name, then the TPV description, then an empty
            ' string, because the LEFT JOIN can yield nulls.
            Dim forma As String = IIf(IsDBNull(dr("descFormaPago")), "", dr("descFormaPago"))
            If forma.Length = 0 Then forma = IIf(IsDBNull(dr("descripcion_tpv")), "", dr("descripcion_tpv"))
            fila("desFormaPago") = forma


            dt.Rows.Add(fila)
        End While
        da.Update(dt)

        ' For any language other than ES, every row (including historic ones) gets the same
        ' translated column labels, with quotes doubled for the SQL literal.
        If idiomaTrad <> "ES" Then
            Dim l1 As Integer = bdInformes.GrabacionBD("update informeventa set numFactura ='" & Replace(Principal.traducirTexto(bd, "Factura"), "'", "''") & "';")
            Dim l3 As Integer = bdInformes.GrabacionBD("update informeventa set importeBaseImponible ='" & Replace(Principal.traducirTexto(bd, "Imp_Pendiente"), "'", "''") & "';")
            bdInformes.GrabacionBD("update informeventa set desArticulo ='" & Replace(Principal.traducirTexto(bd, "Desc_cobro_pdte"), "'", "''") & "';")
            bdInformes.GrabacionBD("update informeventa set importeIvaIncluido ='" & Replace(Principal.traducirTexto(bd, "Importe_total"), "'", "''") & "';")
            Dim l2 As Integer = bdInformes.GrabacionBD("update informeventa set ivaIncluido ='" & Replace(Principal.traducirTexto(bd, "Imp_pendiente"), "'", "''") & "';")
            bdInformes.GrabacionBD("update informeventa set codArticulo ='" & Replace(Principal.traducirTexto(bd, "Codigo"), "'", "''") & "';")
            bdInformes.GrabacionBD("update informeventa set cuota ='" & Replace(Principal.traducirTexto(bd, "Ultimo_pago"), "'", "''") & "';")
            bdInformes.GrabacionBD("update informeventa set importePendiente ='" & Replace(Principal.traducirTexto(bd, "Imp_pendiente"), "'", "''") & "';")
            Dim l4 As Integer = bdInformes.GrabacionBD("update informeventa set porcentajeIva ='" & Replace(Principal.traducirTexto(bd, "Forma_pago"), "'", "''") & "';")
        End If

    End Sub

    ''' <summary>
    ''' permite listar las ventas discriminadas por horas del dia
    ''' </summary>
    ''' <param name="desde"></param>
    ''' <param name="hasta"></param>
    ''' <param name="List_Completo"></param>
    ''' <param name="tiendaSel"></param>
    ''' <remarks></remarks>
    Public Sub CrearListadoVentasXHoras(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean,
                                 ByVal tiendaSel As String)
        ' Same pattern as the pending-payments entry point, with List_Completo also copied to the
        ' worker instance.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera,
                                           idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXHoras)
        mThreadCarga.Start()
        Dim frmC As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmC.Show()
        Dim cargando As Boolean = True
        Do
            cargando = mThreadCarga.IsAlive
            Application.DoEvents()
            If cargando = False Then
                frmC.Cerrar()
            End If
        Loop While cargando = True
        ' Unlike the pending-payments report, this one is opened with impTicket as its second
        ' argument.
        MostrarReport("rpt_listados_pago_pendientes_horas", impTicket)
    End Sub

End Class
