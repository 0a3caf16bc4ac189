' Builds the WPF sales reports. Each public method creates a new Listados_Ventas loader from this
' instance's connections, wait-bar settings, idiomaTrad, tipo_Programa and migracion, copies its
' filter arguments onto that loader, and starts the loader's matching data method on a background
' thread. The method then calls EsperarThreadConBarraWpf with the shared report wait texts and,
' after that returns, opens the named report through MostrarReportWPF. The loader and its thread
' are held in the shared fields mCargarDatos and mThreadCarga, and each call replaces the
' references left by the previous one.
Imports Utilidades.Funciones
Imports Utilidades.Extensiones

Partial Public Class Listados_Ventas

#Region "ListadosEnWPF"

    ''' <summary>
    ''' Product-by-size report, filtered by dates, store, employee code and name, and supplier code.
    ''' The filters go onto the new loader rather than onto this instance, so the worker reads only
    ''' the loader's fields. Every one of them must be assigned before Start, because the thread can
    ''' begin reading as soon as it starts.
    ''' </summary>
    Public Sub CrearListadoProductosVendidosTallasWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, codEmpleado As Long, nombreEmpleado As String, codProveedor As Long)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mCargarDatos.codProveedor = codProveedor
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf binds the thread to a parameterless method of the loader. That method
        ' therefore gets all its input from the fields assigned above, not from arguments.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoProductosVendidosTallas)
        ' A background thread does not keep the process alive if the application closes while the
        ' report is still loading.
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        ' This wait comes before MostrarReportWPF, so the report is opened only after the wait
        ' step has returned. The empty second argument is the one used for page layouts; ticket
        ' layouts pass impTicket instead.
        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeProductosVendidosTalla, "")
    End Sub
    ''' <summary>
    ''' Daily sales totals report. Only the dates, List_Completo and the store are passed to the
    ''' loader.
    ''' </summary>
    Public Sub CrearListadoVentasTotalesxDiaWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasTotalesxDia)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeVentasTotalesxDia, "")
    End Sub
    ''' <summary>
    ''' TicketBai sales report. It takes the same four filters as the daily totals and follows the
    ''' same start, wait and show sequence.
    ''' </summary>
    Public Sub CrearListadoVentasTicketBaiWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasTicketBai)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeVentasTicketBai, "")
    End Sub
    ''' <summary>
    ''' Accounting summary report. No List_Completo is passed, so the loader's value stays as its
    ''' constructor left it.
    ''' </summary>
    Public Sub CrearInformeResumenContableWPF(desde As Date, hasta As Date, tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearInformeResumenContable)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeResumenContable, "")
    End Sub
    ''' <summary>
    ''' Deleted-sales report. Besides filling the loader, it also writes Desde, Hasta and tiendaSel
    ''' onto this instance itself; the loader receives only the dates and the store.
    ''' </summary>
    Public Sub CrearListadoVentasEliminadaWPF(desde As Date, hasta As Date, tiendaSel As String)
        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasEliminada)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeVentasEliminadas, "")
    End Sub
    ''' <summary>
    ''' Sales report for one product, selected through cod_Producto.
    ''' </summary>
    Public Sub CrearListadoVentasUnProductoWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, formato_tipo As String, cod_Producto As Long)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.codProducto = cod_Producto
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasUnProducto)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        ' The exact value "A4" selects the page report. Any other formato_tipo, for example
        ' "Ticket", an empty string or Nothing, opens nombreInformeVentasUnProductoTicket with
        ' impTicket as the second argument.
        If formato_tipo = "A4" Then
            MostrarReportWPF(nombreInformeVentasUnProducto, "")
        Else
            MostrarReportWPF(nombreInformeVentasUnProductoTicket, impTicket)
        End If
    End Sub
    ''' <summary>
    ''' Sales report for one service, selected through cod_servicio. The layout choice below follows
    ''' the same rule as the single-product report.
    ''' </summary>
    Public Sub CrearListadoVentasUnServicioWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, formato_tipo As String, cod_servicio As Long)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codServicio = cod_servicio
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasUnServicio)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        ' Only "A4" gives the page layout; every other value opens the ticket variant with
        ' impTicket.
        If formato_tipo = "A4" Then
            MostrarReportWPF(nombreInformeVentasUnServicio, "")
        Else
            MostrarReportWPF(nombreInformeVentasUnServicioTicket, impTicket)
        End If
    End Sub
    ''' <summary>
    ''' Dominican Republic sales summary. There is no store parameter, so the loader receives the
    ''' tiendaSel currently stored on this instance.
    ''' </summary>
    Public Sub crearInformeResumenVentasRepDominicanaWPF(_desde As Date, _hasta As Date)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = _desde
        mCargarDatos.Hasta = _hasta
        ' This is this instance's own field, so whatever store was last assigned to this object is
        ' the one the summary uses.
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.crearInformeResumenVentasRepDominicana)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeResumenVentasRD, "")
    End Sub
    ''' <summary>
    ''' Modifications report, filtered by dates and a sale type.
    ''' </summary>
    Public Sub CrearListadoModificacionesWPF(_desde As Date, _hasta As Date, _tipoVenta As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = _desde
        mCargarDatos.Hasta = _hasta
        ' The sale type is copied unchanged into the loader's tipoventa. tiendaSel again comes
        ' from this instance's field, because the method has no store parameter.
        mCargarDatos.tipoventa = _tipoVenta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoModificaciones)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeModficaciones, "")
    End Sub
    ''' <summary>
    ''' Totalled accounting summary. It takes the same dates and store as the plain accounting
    ''' summary but runs CrearInformeResumenContableTotalizado_RD and opens a different report.
    ''' </summary>
    Public Sub CrearInformeResumenContableTotalizado_RDWPF(desde As Date, hasta As Date, tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearInformeResumenContableTotalizado_RD)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeResumenContableTotalizado, "")
    End Sub
    ''' <summary>
    ''' Arrangements sales report. It opens nombreInformeTicketArreglos with an empty second
    ''' argument once the loader's thread has been waited on.
    ''' </summary>
    Public Sub CrearListadoVentasxArreglosWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, formato_tipo As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxArreglos)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf(mensajeEsperaInformes, tituloEsperaInformes)
        MostrarReportWPF(nombreInformeTicketArreglos, "")
    End Sub

#End Region
End Class
