' Builds sales listings in three steps: a data-loading method runs on a background thread, the
' WinForms message loop keeps pumping while it runs, and then an embedded RDLC report is shown.
' Each public Crear...WPF method creates a fresh Listados_Ventas in mCargarDatos, copies its
' filters into it, starts mThreadCarga, then calls EsperarThreadConBarraWpf and MostrarReportWPF
' in that order. The wait window and the no-data notice are WPF windows, created by reflection
' from a separately loaded assembly. When that assembly or the window type cannot be obtained, the
' WinForms frmEspera and frmNoHayDatos are used instead.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Imports Utilidades.Funciones
Imports Utilidades.Programa
Imports Utilidades.CadenasConexion
Imports Utilidades.TipoFechas

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Returns the shown WPF wait window as Object so the caller can close it later. It returns
    ''' Nothing on any failure (assembly or type not found, constructor or method throwing), and
    ''' callers take Nothing as the signal to use the WinForms frmEspera instead.
    ''' </summary>
    Private Function MostrarEsperaWpfListados(titulo As String, descripcion As String) As Object
        Try
            Dim ensamblado As Reflection.Assembly = CargarEnsambladoListadosWpf()
            If ensamblado Is Nothing Then Return Nothing

            ' GetType is called with throwOnError False and ignoreCase True, so a missing type
            ' yields Nothing rather than an exception. The second namespace is tried only when the
            ' first gives nothing.
            Dim tipoEspera As Type = ensamblado.GetType("WPF_Listados_Caja_Ventas.VentasWpf.Controles.frmEsperaWpf", False, True)
            If tipoEspera Is Nothing Then
                tipoEspera = ensamblado.GetType("WPF_Listados_Caja_Ventas.Controles.frmEsperaWpf", False, True)
            End If
            If tipoEspera Is Nothing Then Return Nothing

            Dim ventana As Object = Activator.CreateInstance(tipoEspera)
            ' The message is set before Show so the text is in place when the window appears. If
            ' the method is not found, InvocarMetodoWpf skips the call without error.
            InvocarMetodoWpf(ventana, "PrepararMensaje", New Object() {titulo, descripcion})
            InvocarMetodoWpf(ventana, "Show", Nothing)
            Return ventana
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Errors while closing are swallowed, so a failed close never interrupts the report flow or
    ''' replaces the exception MostrarReportWPF is about to rethrow.
    ''' </summary>
    Private Sub CerrarEsperaWpfListados(ventana As Object)
        If ventana Is Nothing Then Return

        Try
            InvocarMetodoWpf(ventana, "Cerrar", Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the WPF notice was created and shown. False tells MostrarReportWPF to
    ''' show the WinForms frmNoHayDatos instead.
    ''' </summary>
    Private Function MostrarNoHayDatosWpfListados() As Boolean
        Try
            Dim ensamblado As Reflection.Assembly = CargarEnsambladoListadosWpf()
            If ensamblado Is Nothing Then Return False

            Dim tipoAviso As Type = ensamblado.GetType("WPF_Listados_Caja_Ventas.VentasWpf.Controles.frmAvisoWpf", False, True)
            If tipoAviso Is Nothing Then
                tipoAviso = ensamblado.GetType("WPF_Listados_Caja_Ventas.Controles.frmAvisoWpf", False, True)
            End If
            If tipoAviso Is Nothing Then Return False

            Dim ventana As Object = Activator.CreateInstance(tipoAviso)
            ' Both arguments are passed as String. Reflection's Invoke does not convert types, so
            ' they must match PrepararMensaje's parameter types; otherwise Invoke throws and this
            ' function returns False.
            InvocarMetodoWpf(ventana, "PrepararMensaje", New Object() {"20", "4"})
            InvocarMetodoWpf(ventana, "Show", Nothing)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Search order: an assembly already loaded in the AppDomain with that simple name
    ''' (case-insensitive), then the DLL file in the base directory, then the WinForms startup path,
    ''' then the current directory, and finally Assembly.Load by name through normal probing. Any
    ''' exception returns Nothing.
    ''' </summary>
    Private Function CargarEnsambladoListadosWpf() As Reflection.Assembly
        Try
            Dim ensambladoCargado As Reflection.Assembly() = AppDomain.CurrentDomain.GetAssemblies()
            For Each ensamblado As Reflection.Assembly In ensambladoCargado
                ' Reusing an already loaded copy avoids loading the same DLL a second time through
                ' LoadFrom, which could produce types distinct from those already in use.
                If String.Equals(ensamblado.GetName().Name, "WPF_Listados_Caja_Ventas", StringComparison.OrdinalIgnoreCase) Then
                    Return ensamblado
                End If
            Next

            Dim rutas As String() = {
                System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WPF_Listados_Caja_Ventas.dll"),
                System.IO.Path.Combine(Application.StartupPath, "WPF_Listados_Caja_Ventas.dll"),
                System.IO.Path.Combine(Environment.CurrentDirectory, "WPF_Listados_Caja_Ventas.dll")
            }

            For Each ruta As String In rutas
                ' The first existing file wins. If LoadFrom throws for it, the Catch returns
                ' Nothing and the later paths are not tried.
                If System.IO.File.Exists(ruta) Then Return Reflection.Assembly.LoadFrom(ruta)
            Next

            ' Reached only when none of the three files exists. A failed probe throws, and the
            ' Catch turns that into Nothing.
            Return Reflection.Assembly.Load("WPF_Listados_Caja_Ventas")
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Late-bound call helper. It finds a public instance method by case-insensitive name and
    ''' returns Nothing when the instance or the method is missing; otherwise it returns the
    ''' method's result. Nothing arguments become an empty array so that parameterless methods such
    ''' as Show and Cerrar can be called. Exceptions thrown by the invoked method are not caught
    ''' here and reach the caller's Try.
    ''' </summary>
    Private Function InvocarMetodoWpf(instancia As Object, nombreMetodo As String, argumentos As Object()) As Object
        If instancia Is Nothing Then Return Nothing
        If argumentos Is Nothing Then argumentos = New Object() {}

        ' If several public overloads share the name, GetMethod throws AmbiguousMatchException
        ' instead of choosing one.
        Dim metodo As Reflection.MethodInfo = instancia.GetType().GetMethod(nombreMetodo, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        If metodo Is Nothing Then Return Nothing
        Return metodo.Invoke(instancia, argumentos)
    End Function


    ''' <summary>
    ''' Shows the embedded report named rpt in frmGrafico, or a no-data notice when
    ''' HayDatos(bdInformes) is False. At most one of ventanaEsperaWpf and frm is set, and every
    ''' branch, including the Catch, closes whichever one exists.
    ''' </summary>
    Public Sub MostrarReportWPF(ByVal rpt As String, Optional ByVal impresora As String = "")
        Dim ventanaEsperaWpf As Object = MostrarEsperaWpfListados("Impresión", "Espere mientras se prepara el informe...")
        Dim frm As frmEspera = Nothing
        If ventanaEsperaWpf Is Nothing Then
            frm = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
            frm.Show()
        End If

        Try
            ' Lets the wait window paint before HayDatos and the report setup occupy the UI
            ' thread.
            Application.DoEvents()
            If HayDatos(bdInformes) Then
                Dim frmGrafico As New frmGrafico

                frmGrafico.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
                ' With the default empty string the viewer keeps its default printer.
                ' Ticket-format callers pass impTicket; A4 callers pass nothing.
                If impresora.Length > 0 Then frmGrafico.ReportViewer1.PrinterSettings.PrinterName = impresora
                ' The wait window is closed before frmGrafico.Show so it does not stay on top of
                ' the report.
                If ventanaEsperaWpf IsNot Nothing Then
                    CerrarEsperaWpfListados(ventanaEsperaWpf)
                ElseIf frm IsNot Nothing Then
                    frm.Cerrar()
                End If
                Application.DoEvents()
                frmGrafico.Show()
            Else
                If ventanaEsperaWpf IsNot Nothing Then
                    CerrarEsperaWpfListados(ventanaEsperaWpf)
                ElseIf frm IsNot Nothing Then
                    frm.Cerrar()
                End If
                Application.DoEvents()
                ' The WinForms notice is built only when the WPF notice could not be shown.
                If Not MostrarNoHayDatosWpfListados() Then
                    Dim frmNoHayDatos As New frmNoHayDatos
                    ' Centres the notice within the wait-window rectangle. For example,
                    ' posicionEspera.Y 100, tamañoEspera.Height 300 and notice Height 100 give Top
                    ' = 100 + (150 - 50) = 200. Under Option Strict Off the Double result is
                    ' converted to Integer implicitly.
                    frmNoHayDatos.Top = posicionEspera.Y + (tamañoEspera.Height / 2 - frmNoHayDatos.Height / 2)
                    frmNoHayDatos.Left = posicionEspera.X + (tamañoEspera.Width / 2 - frmNoHayDatos.Width / 2)
                    frmNoHayDatos.BackColor = colorEspera.ObtenercolorHijo
                    frmNoHayDatos.Show()
                End If
            End If
        Catch ex As Exception
            ' On error the open wait window is closed, then Throw rethrows the original exception
            ' with its stack intact.
            If ventanaEsperaWpf IsNot Nothing Then
                CerrarEsperaWpfListados(ventanaEsperaWpf)
            ElseIf frm IsNot Nothing Then
                frm.Cerrar()
            End If
            Throw
        End Try
    End Sub
    ' EsperarThreadConBarraWpf espera a que termine el thread y mantiene WinForms sin bloqueos hasta que termine mThreadCarga
    Private Sub EsperarThreadConBarraWpf(Optional ByVal titulo As String = "Generando listado", Optional ByVal descripcion As String = "Espere mientras se prepara el informe...")
        ' The WinForms fallback gets an extra False constructor argument that MostrarReportWPF
        ' does not pass; its effect lies inside frmEspera.
        Dim ventanaEsperaWpf As Object = MostrarEsperaWpfListados(titulo, descripcion)
        Dim frmEsperaWinForms As frmEspera = Nothing
        If ventanaEsperaWpf Is Nothing Then
            frmEsperaWinForms = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
            frmEsperaWinForms.Show()
        End If
        Try
            ' Polls every 10 ms while pumping messages. If mThreadCarga is Nothing or has already
            ' ended, the loop is skipped and the window closes at once.
            Do While mThreadCarga IsNot Nothing AndAlso mThreadCarga.IsAlive
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        Finally
            ' The Finally block closes the window even if an event handler run by DoEvents throws
            ' during the wait.
            If ventanaEsperaWpf IsNot Nothing Then
                CerrarEsperaWpfListados(ventanaEsperaWpf)
            ElseIf frmEsperaWinForms IsNot Nothing Then
                frmEsperaWinForms.Cerrar()
            End If
            Application.DoEvents()
        End Try
    End Sub
    ''' <summary>
    ''' Services listing. formato_tipo "A4" (case-sensitive) picks the page layout; any other value,
    ''' including Nothing, picks the TPV ticket layout, which is sent to impTicket.
    ''' </summary>
    Public Sub CrearListadoVentasxServiciosWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, formato_tipo As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        ' mThreadCarga is the field EsperarThreadConBarraWpf watches, so each listing replaces the
        ' previous thread reference. IsBackground means the thread will not keep the process alive
        ' at exit.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxServicios)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        ' Must come after Start and before MostrarReportWPF; otherwise the report would check for
        ' data before loading has finished.
        EsperarThreadConBarraWpf("Generando listado")
        If formato_tipo = "A4" Then
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasxServicios.rdlc")
        Else
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.TPV.Report_VentasxServicios.rdlc", impTicket)
        End If
    End Sub
    ''' <summary>
    ''' Products listing. In A4 format, the _C_S layout is used when tipo_Programa contains any of
    ''' the four clinic types; otherwise _C is used. Non-A4 format uses the TPV layout on impTicket.
    ''' </summary>
    Public Sub CrearListadoVentasxProductosWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, formato_tipo As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxProductos)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        If formato_tipo = "A4" Then
            ' Or does not short-circuit, so all four Contains calls always run.
            If (tipo_Programa.Contains(TiposPrograma.ClinicaKiropodia) Or tipo_Programa.Contains(TiposPrograma.ClinicaBelleza) Or tipo_Programa.Contains(TiposPrograma.ClinicaMedica) Or tipo_Programa.Contains(TiposPrograma.ClinicaDental)) Then
                MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasxProductos_C_S.rdlc")
            Else
                MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasxProductos_C.rdlc")
            End If
        Else
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.TPV.Report_VentasxProductos.rdlc", impTicket)
        End If
    End Sub
    ''' <summary>
    ''' Pack/spa listing. It follows the same A4-versus-ticket choice as the services listing.
    ''' </summary>
    Public Sub CrearListadoVentasxPackSpaWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, formato_tipo As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxPackSpa)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        If formato_tipo = "A4" Then
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasxProductosServiciosSpa.rdlc")
        Else
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.TPV.Report_VentasxProductosServiciosSpa.rdlc", impTicket)
        End If
    End Sub
    ''' <summary>
    ''' Payment-method listing. It has no format parameter and always uses the A4 layout on the
    ''' default printer.
    ''' </summary>
    Public Sub CrearListadoVentasXFormasPagoWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXFormasPago)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXFormasPago.rdlc")
    End Sub
    ''' <summary>
    ''' Payment methods broken down by day. It uses the same filters as
    ''' CrearListadoVentasXFormasPagoWPF and a different loader and layout.
    ''' </summary>
    Public Sub CrearListadoVentasXFormasPagoXDiasWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXFormasPagoXDias)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXFormasPago_X_Dias.rdlc")
    End Sub
    ''' <summary>
    ''' Season listing. It uses the standard four filters and a single layout.
    ''' </summary>
    Public Sub CrearListadoVentasXTemporadasWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXTemporadas)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXTemporadas.rdlc")
    End Sub
    ''' <summary>
    ''' Brand listing. It uses the standard four filters and a single layout.
    ''' </summary>
    Public Sub CrearListadoVentasXMarcasWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXMarcas)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXMarcas.rdlc")
    End Sub

    ''' <summary>
    ''' Section listing. It uses the standard four filters and a single layout.
    ''' </summary>
    Public Sub CrearListadoVentasXSeccionesWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXSecciones)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXSecciones.rdlc")
    End Sub
    ''' <summary>
    ''' Publisher listing. It uses the standard four filters and a single layout.
    ''' </summary>
    Public Sub CrearListadoVentasXEditorialesWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXEditoriales)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXEditoriales.rdlc")
    End Sub
    ''' <summary>
    ''' Tax listing. It uses the standard four filters and a single layout.
    ''' </summary>
    Public Sub CrearListadoVentasXImpuestosWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXImpuestos)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXImpuestos.rdlc")
    End Sub
    ''' <summary>
    ''' Customer history. It also passes codCliente and tipoVenta to the loader, and chooses the
    ''' services layout when ProgramaConServicios(tipo_Programa) is True.
    ''' </summary>
    Public Sub CrearListadoHistoricoXClientesWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal codCliente As Long, ByVal tiendaCliente As String, ByVal tipoVenta As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.tipoventa = tipoVenta
        mCargarDatos.codCliente = codCliente
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoHistoricoXClientes)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        If ProgramaConServicios(tipo_Programa) Then
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXClientesServicios.rdlc")
        Else
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXClientes.rdlc")
        End If
    End Sub
    ''' <summary>
    ''' Employee listing. totalizado both goes to the loader and selects the _TOT layout, so the
    ''' data and the layout stay in step.
    ''' </summary>
    Public Sub CrearListadoVentasxEmpleadosWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String, ByVal totalizado As Boolean)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mCargarDatos.totalizado = totalizado
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxEmpleados)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        If totalizado Then
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasxDependientas_TOT.rdlc")
        Else
            MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasxDependientas.rdlc")
        End If

    End Sub
    ''' <summary>
    ''' Voucher consumption. It takes the same employee filters as the employee listing, including
    ''' totalizado, but always shows the same report layout.
    ''' </summary>
    Public Sub CrearListadoConsumoBonosWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String, ByVal totalizado As Boolean)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mCargarDatos.totalizado = totalizado
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoConsumoBonos)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Bonos.Report_ConsumoBonos.rdlc")
    End Sub

    ''' <summary>
    ''' Pending payments. The store comes first in the parameter order, and only the store and date
    ''' range are set on the loader.
    ''' </summary>
    Public Sub CrearListadoPendientesPagoWPF(ByVal tiendaSel As String, ByVal desde As Date, ByVal hasta As Date)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoPendientesPago)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_Albaranes_pendientes.rdlc")
    End Sub
    ''' <summary>
    ''' Hourly listing. It always uses the TPV ticket layout and sends it to impTicket; there is no
    ''' format choice.
    ''' </summary>
    Public Sub CrearListadoVentasXHorasWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)

        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXHoras)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.TPV.Report_XHoras.rdlc", impTicket)
    End Sub
    ''' <summary>
    ''' Products sold. It adds codEmpleado, nombreEmpleado and codProveedor filters to the loader
    ''' and uses a single A4 layout.
    ''' </summary>
    Public Sub CrearListadoProductosVendidosWPF(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String, ByVal codProveedor As Long)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mCargarDatos.codProveedor = codProveedor
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoProductosVendidos)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado")
        MostrarReportWPF("Listados_Caja_Ventas.Vistas.Ventas.Report_ListadoProductosVendidos.rdlc")

    End Sub
End Class
