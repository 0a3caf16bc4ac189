' Turns report requests into shown reports. Each public Crear or Mostrar method builds a new
' Listados_Estadisticas worker with this instance's connections, wait-window settings, program
' type and migration flag. It copies the filters onto the worker and runs one of the worker's
' loading methods on a background thread. EsperarThreadConBarraWpf then keeps the UI responsive
' until that thread ends, and MostrarReportWPF opens the named embedded RDLC in frmGrafico or
' shows a no-data window. The wait and no-data windows come from a ListadosWPF assembly driven by
' reflection, and the code falls back to the WinForms frmEspera and frmNoHayDatos when that path
' returns Nothing or False. mCargarDatos and mThreadCarga are shared between launcher and waiter,
' so every launch replaces the previous worker and thread.
Imports Utilidades.Tipos
Imports System.Windows.Forms
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Utilidades
Imports Utilidades.Strings
Imports System.IO


Partial Public Class Listados_Estadisticas


#Region "WPF"

    ''' <summary>
    ''' The filters are set on the new worker before Start so the loading method sees them when it
    ''' runs; the report is opened only after the wait step has returned.
    ''' </summary>
    Public Sub CrearListadoGastosWPF(desde As Date, hasta As Date, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        ' IsBackground = True means a loader still running does not keep the process alive when
        ' the application exits.
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoGastos))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        ' Reached only once EsperarThreadConBarraWpf has returned, so the data check inside
        ' MostrarReportWPF runs after the loader has finished.
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.Gastos.rdlc")
    End Sub


    ''' <summary>
    ''' When the caller omits the employee, -1 and an empty name are forwarded to codEmpleado and
    ''' nomEmpleado unchanged; list_completo is passed through as given.
    ''' </summary>
    Public Sub CrearListadoOcupacionXHorasWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, Optional _CodEmpleado As Long = -1, Optional _NomEmp As String = "")

        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.codEmpleado = _CodEmpleado
        mCargarDatos.nomEmpleado = _NomEmp
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoOcupacionXHoras))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.OcupacionXHoras.rdlc")
    End Sub

    ''' <summary>
    ''' Only the start date and store are set here; hasta stays at whatever the freshly built worker
    ''' holds.
    ''' </summary>
    Public Sub CrearListadoClientesPerdidosWPF(desde As Date, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde

        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoClientesPerdidos))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.ClientesPerdidos.rdlc")
    End Sub

    ''' <summary>
    ''' The same loader feeds four layouts. XVisitas picks ranking by billing or by visits, and
    ''' Principal.ProgramaConServicios(tipo_Programa) picks the plain name or the t_ prefixed one.
    ''' For example, XVisitas True with a program for which that check is False opens
    ''' t_RankingVisitas.rdlc.
    ''' </summary>
    Public Sub CrearListadoRankingFacturacionWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, XVisitas As Boolean)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.list_completo = List_Completo

        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoRankingFacturacion))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        If Not XVisitas Then
            If Principal.ProgramaConServicios(tipo_Programa) Then
                MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.RankingFacturacion.rdlc")
            Else
                MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.t_RankingFacturacion.rdlc")
            End If
        Else
            If Principal.ProgramaConServicios(tipo_Programa) Then
                MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.RankingVisitas.rdlc")
            Else
                MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.t_RankingVisitas.rdlc")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The loader CrearListadoVentasXSecciones feeds the layout embedded as VisitasXSeccion.rdlc.
    ''' </summary>
    Public Sub CrearListadoVentasXSeccionesWPF(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.list_completo = List_Completo

        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoVentasXSecciones))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.VisitasXSeccion.rdlc")
    End Sub

    ''' <summary>
    ''' Same flow as the other launchers, with the section code passed through codSeccion.
    ''' </summary>
    Public Sub CrearListadoBeneficiosXSeccionWPF(desde As Date, hasta As Date, seccion As Long, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codSeccion = seccion
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoBeneficiosXSeccion))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosXSeccion.rdlc")
    End Sub

    ''' <summary>
    ''' The supplier code reaches the loader through codProveedor.
    ''' </summary>
    Public Sub CrearListadoBeneficiosWPF(desde As Date, hasta As Date, proveedor As Long, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codProveedor = proveedor
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoBeneficios))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.Beneficios.rdlc")
    End Sub

    ''' <summary>
    ''' Only the date range and store are passed; no extra code filter is set.
    ''' </summary>
    Public Sub CrearListadoBeneficiosServiciosWPF(desde As Date, hasta As Date, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta

        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoBeneficiosServicios))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosServicios.rdlc")
    End Sub

    ''' <summary>
    ''' The author code reaches the loader through codAutor.
    ''' </summary>
    Public Sub CrearListadoBeneficiosAutoresWPF(desde As Date, hasta As Date, autor As Long, tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codAutor = autor
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoBeneficiosAutores))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosAutores.rdlc")
    End Sub

    ''' <summary>
    ''' The brand code reaches the loader through codMarca.
    ''' </summary>
    Public Sub CrearListadoBeneficiosXMarcaWPF(desde As Date, hasta As Date, marca As Long, tiendaSel As String)

        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codMarca = marca
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoBeneficiosXMarca))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosXMarca.rdlc")
    End Sub

    ''' <summary>
    ''' The workshop code reaches the loader through codTaller.
    ''' </summary>
    Public Sub CrearListadoArreglosWPF(desde As Date, hasta As Date, taller As Long, tiendaSel As String)

        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codTaller = taller
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoArreglos))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.Arreglos.rdlc")
    End Sub

    ''' <summary>
    ''' No store is set on the worker here; the amount is passed as FacturacionSuperior together
    ''' with the date range.
    ''' </summary>
    Public Sub CrearListadoClientesXImporteWPF(desde As Date, hasta As Date, facturacion As Double)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.FacturacionSuperior = facturacion
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoClientesXImporte))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.ClientesXImporte.rdlc")
    End Sub

    ''' <summary>
    ''' Filters by two year/month pairs instead of a date range, and also hands the title to the
    ''' worker. An extra preparation step runs between the wait and the report.
    ''' </summary>
    Public Sub MostrarComparacionMesesWPF(_titulo As String, _anyo1 As Integer, _anyo2 As Integer, _mes1 As Integer, _mes2 As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)

        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.anyo1 = _anyo1
        mCargarDatos.Month1 = _mes1
        mCargarDatos.anyo2 = _anyo2
        mCargarDatos.Month2 = _mes2
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo
        mThreadCarga = New System.Threading.Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoComparacionMensual))
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        ' Mostrar espera y esperar a que finalice el thread
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        ' On the WPF path this window opens and closes at once. On the fallback path a modal
        ' frmEspera blocks here until it is closed, and only then does the report step start.
        MostrarPreparacionInformeWpf()
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.ComparacionMensual.rdlc")
    End Sub

    ''' <summary>
    ''' Shows the WPF wait window, or a modeless frmEspera if that returns Nothing, then blocks the
    ''' caller until mThreadCarga ends. Exactly one of the two windows is open during the wait and
    ''' is closed afterwards.
    ''' </summary>
    Private Sub EsperarThreadConBarraWpf(titulo As String, descripcion As String)
        Dim ventanaEspera = MostrarEsperaWpfListados(titulo, descripcion)
        Dim frmEsp As frmEspera = Nothing

        If ventanaEspera Is Nothing Then
            frmEsp = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
            frmEsp.Show()
        End If

        If mThreadCarga IsNot Nothing Then
            ' Polls IsAlive and calls DoEvents on each pass so the wait window repaints and UI
            ' messages are handled. The method returns only after the loader finishes, or at once
            ' if no thread was started.
            Do While mThreadCarga.IsAlive
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        If ventanaEspera IsNot Nothing Then
            CerrarEsperaWpfListados(ventanaEspera)
        ElseIf Not frmEsp Is Nothing Then
            frmEsp.Cerrar()
        End If

        ' One more DoEvents lets the closing window be processed before the caller opens the next
        ' window.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Unlike EsperarThreadConBarraWpf, this step waits on no thread. The fallback frmEspera is
    ''' built with an extra True argument and shown modally.
    ''' </summary>
    Private Sub MostrarPreparacionInformeWpf()

        Dim ventanaEspera = MostrarEsperaWpfListados("Preparando informe", "Espere mientras se prepara el informe...")
        If ventanaEspera Is Nothing Then
            Dim frmEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
            frmEspera.ShowDialog()
        Else
            System.Windows.Forms.Application.DoEvents()
            CerrarEsperaWpfListados(ventanaEspera)
        End If

    End Sub

    ''' <summary>
    ''' rpt must be the embedded resource name of the report layout, e.g.
    ''' Listados_Estadisticas_Stock_Agenda_Bonos.Gastos.rdlc. If no WPF window is available, a modal
    ''' frmEspera is shown first and must close before the data check runs.
    ''' </summary>
    Private Sub MostrarReportWPF(rpt As String)

        Dim ventanaEspera = MostrarEsperaWpfListados("Preparando informe", "Espere mientras se prepara el informe...")
        If ventanaEspera Is Nothing Then
            Dim frmEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
            frmEspera.ShowDialog()
        Else
            System.Windows.Forms.Application.DoEvents()
        End If

        ' Principal.HayDatos on bdInformes decides between opening the report and the no-data
        ' path. On both branches the WPF wait window is closed first.
        If Principal.HayDatos(bdInformes) Then
            If ventanaEspera IsNot Nothing Then CerrarEsperaWpfListados(ventanaEspera)
            Dim frmReport As New frmGrafico(conexionInformes)
            ' frmGrafico is shown modelessly, so this method returns while the report stays open.
            frmReport.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            frmReport.Show()
        Else
            If ventanaEspera IsNot Nothing Then CerrarEsperaWpfListados(ventanaEspera)
            ' The WPF no-data window is tried first, and the WinForms form is used only when that
            ' attempt returns False.
            If Not MostrarNoHayDatosWpfListados() Then
                Dim frmNoHayDatos As New frmNoHayDatos

                ' Centres the form inside the wait area. For example, posicionEspera.Y = 100,
                ' tamañoEspera.Height = 400 and a form Height of 200 give Top = 100 + (200 - 100)
                ' = 200. CInt rounds halves to even.
                frmNoHayDatos.Top = CInt(posicionEspera.Y + (tamañoEspera.Height / 2 - frmNoHayDatos.Height / 2))
                frmNoHayDatos.Left = CInt(posicionEspera.X + (tamañoEspera.Width / 2 - frmNoHayDatos.Width / 2))
                frmNoHayDatos.BackColor = colorEspera.ObtenercolorHijo

                frmNoHayDatos.Show()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the window as a late-bound Object, or Nothing on any failure; callers treat Nothing
    ''' as the signal to use WinForms. The type is looked up case-insensitively, first as
    ''' ListadosWPF.Views.ReportWaitWindow and then as Views.ReportWaitWindow, without throwing.
    ''' InvocarMetodoWpf skips missing methods, so a type lacking Configurar or Show is still
    ''' returned.
    ''' </summary>
    Private Function MostrarEsperaWpfListados(titulo As String, descripcion As String) As Object
        Try
            Dim asm = CargarEnsambladoListadosWpf()
            If asm Is Nothing Then Return Nothing

            Dim tipo = asm.GetType("ListadosWPF.Views.ReportWaitWindow", False, True)
            If tipo Is Nothing Then tipo = asm.GetType("Views.ReportWaitWindow", False, True)
            If tipo Is Nothing Then Return Nothing

            Dim wpfWin = Activator.CreateInstance(tipo)
            InvocarMetodoWpf(wpfWin, "Configurar", New Object() {titulo, descripcion})
            InvocarMetodoWpf(wpfWin, "Show", Nothing)

            Return wpfWin
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Any exception from Cerrar is swallowed, so a window that fails to close never interrupts the
    ''' report flow.
    ''' </summary>
    Private Sub CerrarEsperaWpfListados(ventana As Object)
        If ventana Is Nothing Then Return
        Try
            InvocarMetodoWpf(ventana, "Cerrar", Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the type was found and both Configurar and Show were called without
    ''' an exception. A False result makes MostrarReportWPF show frmNoHayDatos instead.
    ''' </summary>
    Private Function MostrarNoHayDatosWpfListados() As Boolean
        Try
            Dim asm = CargarEnsambladoListadosWpf()
            If asm Is Nothing Then Return False

            Dim tipo = asm.GetType("ListadosWPF.Views.ReportNoDataWindow", False, True)
            If tipo Is Nothing Then tipo = asm.GetType("Views.ReportNoDataWindow", False, True)
            If tipo Is Nothing Then Return False

            Dim wpfWindow = Activator.CreateInstance(tipo)
            InvocarMetodoWpf(wpfWindow, "Configurar", New Object() {"No hay datos", "No hay datos para ser mostrados"})
            InvocarMetodoWpf(wpfWindow, "Show", Nothing)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Search order: assemblies already loaded in the AppDomain, compared by simple name ignoring
    ''' case; then the candidate files in order; then Assembly.Load by name. Any exception along the
    ''' way yields Nothing.
    ''' </summary>
    Private Function CargarEnsambladoListadosWpf() As Reflection.Assembly
        Try
            For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                If String.Equals(asm.GetName().Name, "ListadosWPF", StringComparison.OrdinalIgnoreCase) Then
                    Return asm
                End If
            Next

            ' The three folders may resolve to the same path; the first existing file is loaded
            ' with LoadFrom.
            Dim candidates = New String() {
                Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ListadosWPF.dll"),
                Path.Combine(Application.StartupPath, "ListadosWPF.dll"),
                Path.Combine(Environment.CurrentDirectory, "ListadosWPF.dll")}

            For Each ruta As String In candidates
                If File.Exists(ruta) Then
                    Return Reflection.Assembly.LoadFrom(ruta)
                End If
            Next

            ' Assembly.Load throws when no assembly can be resolved; the Catch below turns that
            ' into Nothing.
            Return Reflection.Assembly.Load("ListadosWPF")
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Binds a public instance method by name, ignoring case. A null argument list becomes an empty
    ''' array, and a missing method returns Nothing instead of failing. Overloaded names or
    ''' exceptions thrown inside the invoked method reach the caller, and the callers above catch
    ''' them.
    ''' </summary>
    Private Function InvocarMetodoWpf(instancia As Object, nombreMetodo As String, argumentos As Object()) As Object
        If instancia Is Nothing Then Return Nothing
        If argumentos Is Nothing Then argumentos = New Object() {}

        Dim met = instancia.GetType().GetMethod(nombreMetodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
        If met Is Nothing Then Return Nothing

        Return met.Invoke(instancia, argumentos)
    End Function

#End Region

End Class
