' Builds cash and sales listing reports and shows them in a report viewer. The constructor loads
' company data from the Empresa table. It finds this device's terminal and printer settings by
' matching the disk and processor ids stored in a local Access file, and sets flags that depend on
' the connection string and the program type. The public listing method copies its filters into a
' second instance and runs that instance's loader on a background thread while a wait form stays
' open. It then picks an embedded report for MostrarReport, which shows either the report or a
' no-data form.
Imports System.Data.OleDb
Imports Utilidades
Imports Utilidades.Globales
Imports Utilidades.PermisosModulos
Partial Public Class Listados_Caja
    ''' <summary>
    ''' Blank by default, so if Empresa has no row these stay empty and espacio becomes just a tab.
    ''' </summary>
    Private Emp_Nombre As String = "", Emp_Dir As String = "", Emp_Cif As String = "" 'datos de la empresa
    Private conexionInformes As OleDbConnection
    Private bd, bdInformes As Utilidades.ConexionBD
    Private tipo_Programa As String
    Private migracion As Boolean
    Private conexion As OleDbConnection
    Private posicionEspera As Point
    Private tamañoEspera As Size
    Private colorEspera As Colorear
    Private tamEspera As Redimensionar
    'Datos que serán necesarios para los distintos informes
    Private idiomaTrad As String
    Private Desde As Date 'Fecha Desde
    Private Hasta As Date 'Fecha Hasta
    Private List_Completo As Boolean 'Listado Completo
    Private tiendaSel As String
    Private Resumido As Boolean 'Si el listado es resumido o detallado
    Private CierreCiego As Boolean 'Cierre ciego o no
    Private importeCierreAnteriror As Double
    Private formato_tipo As String 'Formato de las cantidades dependiendo del tipo de datos
    Private Terminal As String 'Terminal de la que se hace el listado
    ''' <summary>
    ''' Starts at -1 until a caller sets a real value.
    ''' </summary>
    Private numCierre As Long = -1
    ''' <summary>
    ''' Stays -1 here; the listing method sets it only on the loader copy.
    ''' </summary>
    Private TerminalListado As Integer = -1
    Private tipoVale As Integer = -1
    Private impTicket As String = "" 'Impresora de tikets
    Private impListados As String = "" 'Impresora general de listados
    ''' <summary>
    ''' Also the fallback when NumCaracImpTik is null in the terminal row.
    ''' </summary>
    Private numCaracteresImp As Integer = 38 'Numero de caracteres de la impresora en la que sacamos los Cheques
    Private secuenciacorte As String = ""
    Private puerto As String = ""
    Private numdecimales As Integer = 2
    Private ListadoTextoPlano As String = "" 'Listado en Texto Plano
    Private mCargarDatos As Listados_Caja
    Private mThreadCarga As Threading.Thread
    ''' <summary>
    ''' Day-first by default; the constructor switches it to month-first when bdAzure is set.
    ''' </summary>
    Private formatoFecha As String = "dd/MM/yyyy"
    Private bdAzure As Boolean = False

    ''' <summary>
    ''' The filters are stored here and on a fresh instance, because the loader runs on that copy in
    ''' another thread. Only Resumido is read back on this instance, to choose the report.
    ''' </summary>
    Public Overloads Sub CrearListadoCajaDiariaGeneralTotalizadoClientes(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, Resumido As Boolean, terminal As Integer)
        Me.Desde = desde : Me.Hasta = hasta : Me.List_Completo = List_Completo : Me.tiendaSel = tiendaSel : Me.Resumido = Resumido
        ' The copy runs the full constructor, so it repeats the company, terminal and printer
        ' queries.
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde : mCargarDatos.Hasta = hasta : mCargarDatos.List_Completo = List_Completo : mCargarDatos.tiendaSel = tiendaSel : mCargarDatos.Resumido = Resumido : mCargarDatos.TerminalListado = terminal
        ' Runs the parameterless overload of the same name on the copy, in a background thread.
        mThreadCarga = New Threading.Thread(New Threading.ThreadStart(AddressOf mCargarDatos.CrearListadoCajaDiariaGeneralTotalizadoClientes))
        mThreadCarga.Start()
        Dim esperaDisco As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        esperaDisco.Show()
        Dim EstaViva As Boolean = True
        ' Polls the thread and pumps messages so the UI keeps repainting; the wait form closes on
        ' the first pass after the thread ends.
        While (EstaViva)
            EstaViva = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not EstaViva Then
                esperaDisco.Cerrar()
            End If
        End While
        ' Two flags give four reports: totalised or detailed, each with or without the services
        ' variant.
        If Resumido Then
            If ProgramaConServicios(tipo_Programa) Then
                MostrarReport("Listados_Caja_Ventas.ListadoDiarioVentasTotalizadoConServicios.rdlc")
            Else
                MostrarReport("Listados_Caja_Ventas.ListadoDiarioVentasTotalizadoCliente.rdlc")
            End If
        Else
            If ProgramaConServicios(tipo_Programa) Then
                MostrarReport("Listados_Caja_Ventas.ListadoDiarioVentasDetalladoConServicios.rdlc")
            Else
                MostrarReport("Listados_Caja_Ventas.ListadoDiarioVentasDetallado.rdlc")
            End If
        End If
    End Sub

    Sub New(_conexion As OleDbConnection, _conexionInformes As OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size,
            _colorEspera As Colorear, _tamEspera As Redimensionar, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)
        bd = New ConexionBD(_conexion)
        bdInformes = New ConexionBD(_conexionInformes)
        conexionInformes = _conexionInformes
        tipo_Programa = _tipo_programa
        migracion = _migracion
        conexion = _conexion
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = _colorEspera
        tamEspera = _tamEspera
        idiomaTrad = _idiomaTrad
        ' Only the first Empresa row is used. Null columns fall back to an empty string, or to
        ' True for impuestoincluido.
        Dim Leer As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from Empresa")
        If Leer.Read Then
            Emp_Nombre = IIf(IsDBNull(Leer("Nombre")), "", Leer("Nombre"))
            Emp_Dir = IIf(IsDBNull(Leer("Direccion")), "", Leer("Direccion"))
            Emp_Cif = IIf(IsDBNull(Leer("cif")), "", Leer("cif"))
            impuestoincluido = IIf(IsDBNull(Leer("impuestoincluido")), True, Leer("impuestoincluido"))
        End If
        espacio = Emp_Cif + vbTab + Emp_Dir
        Dim disco, procesador As String
        disco = "" : procesador = ""
        ' Fills disco and procesador by reference; they stay empty if the local table has no row.
        ObtenerDisco_Procesador(disco, procesador)
        ' The key is the disk id followed by the processor id with nothing between them, so disk
        ' "ABC" and processor "XYZ" give 'ABCXYZ'. Single quotes are doubled so the value stays
        ' inside the SQL literal.
        Leer = bd.ConsultaBD_DataTableReader("select * from TerminalesPorDispositivo where Disco='" & disco.Replace("'", "''") & procesador.Replace("'", "''") & "'")
        If Leer.Read Then Terminal = Leer("Terminal")
        Leer.Close()
        Dim sql As String
        sql = "select * from TerminalesPorDispositivo where Disco='" & disco.Replace("'", "''") & procesador.Replace("'", "''") & "'"
        Leer = bd.ConsultaBD_DataTableReader(sql)
        If Leer.Read Then
            impTicket = IIf(IsDBNull(Leer("imp_tiket")), "", Leer("imp_tiket"))
            numCaracteresImp = IIf(IsDBNull(Leer("NumCaracImpTik")), 38, Leer("NumCaracImpTik"))
            secuenciacorte = IIf(IsDBNull(Leer("SecuenciaCorteImpTik")), "", Leer("SecuenciaCorteImpTik"))
            puerto = IIf(IsDBNull(Leer("puerto")), "", Leer("puerto"))
        End If
        ' The same key is matched against the ListadosDisco column instead, and that row's
        ' imp_tiket becomes the general listing printer.
        sql = sql.Replace("where Disco=", "where ListadosDisco=")
        Leer = bd.ConsultaBD_DataTableReader(sql)
        If Leer.Read Then impListados = IIf(IsDBNull(Leer("imp_tiket")), "", Leer("imp_tiket"))
        Leer.Close()
        sql = "select * from Empresa"
        Leer = bd.ConsultaBD_DataTableReader(sql)
        If Leer.Read Then
            If Not IsDBNull(Leer("Direccion")) Then
                ' LCase makes the match case-insensitive; either of the two values sets the flag.
                If LCase(Leer("Direccion")) = "fenvatra.failure" Or LCase(Leer("Direccion")) = "fromtheshire" Then
                    FacturasPeruChile = True
                End If
            End If
        End If
        Leer.Close()
        ' Any row in doblenumeracion turns the flag on; the row contents are ignored.
        Leer = bd.ConsultaBD_DataTableReader("Select * from doblenumeracion")
        If Leer.Read Then
            Doblenumeracion = True
        End If
        Leer.Close()
        ' Either marker in the connection string sets bdAzure and makes dates month-first.
        If LCase(bd._conexion.ConnectionString).Contains("dalbetrouaprod") Or LCase(bd._conexion.ConnectionString).Contains("dalbetropreproduccion") Then
            bdAzure = True
            formatoFecha = "MM/dd/yyyy"
        End If
        If tipo_Programa = "mindtrip" Then
            ' The migration lookup is skipped when the connection string contains the marker
            ' checked here.
            If LCase(bd._conexion.ConnectionString).Contains("fenvatra") = False Then
                Leer = bd.ConsultaBD_DataTableReader("select * from MM_Migracion")
                If Leer.Read Then
                    If Not IsDBNull(Leer("Fecha")) Then
                        If Leer("Fecha").ToString.Length > 0 Then
                            ' ParseExact throws if the stored text is not exactly in dd/MM/yyyy
                            ' form; the invariant culture keeps the parse independent of machine
                            ' settings.
                            fechaMigracion = Date.ParseExact(Leer("Fecha"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                            HaMigrado = True
                        End If
                    End If
                End If
                Leer.Close()
            End If
        End If
    End Sub
    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = "" : procesador = ""
        ' Looks for Datos.accdb next to the executable by default.
        Dim ruta As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Datos.accdb"
        ' When the main connection string mentions a catalog, the Access file is looked for in the
        ' folder given by tipo_Programa instead.
        If LCase(conexion.ConnectionString).Contains("catalog") Then
            ruta = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & tipo_Programa & "\Datos.accdb"
        End If
        Dim conex As New OleDbConnection(ruta)
        ' The connection is opened before the Try, so Finally closes it only after a successful
        ' open.
        conex.Open()
        Try
            Dim bd As New ConexionBD(conex)
            Dim Leer As DataTableReader
            Leer = bd.ConsultaBD_DataTableReader("select * from DiscoProcesador")
            If Leer.Read Then
                ' Only the first DiscoProcesador row is read.
                disco = Leer("Disco")
                procesador = Leer("Procesador")
            End If
        Finally
            conex.Close()
        End Try
    End Sub
    Private Sub MostrarReport(rpt As String, Optional impresora As String = "")
        Dim esperaDisco As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        ' ShowDialog blocks until the wait form closes, so the data check runs after it.
        Dim resultadoDialogo As DialogResult = esperaDisco.ShowDialog()
        If HayDatos(bdInformes) Then
            Dim frmRpDetallado As New frmGrafico(conexionInformes)
            frmRpDetallado.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            ' An empty printer name leaves the viewer's default printer unchanged.
            If impresora.Length > 0 Then
                frmRpDetallado.ReportViewer1.PrinterSettings.PrinterName = impresora
            End If
            frmRpDetallado.Show()
        Else
            Dim noHay As New frmNoHayDatos
            ' Centres the form over the wait area. For example, Y=100, height 400 and form height
            ' 200 give Top = 100 + (200 - 100) = 200.
            noHay.Top = posicionEspera.Y + ((tamañoEspera.Height / 2) - (noHay.Height / 2))
            noHay.Left = posicionEspera.X + ((tamañoEspera.Width / 2) - (noHay.Width / 2))
            noHay.BackColor = colorEspera.ObtenercolorHijo
            noHay.Show()
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------------------
    Public FacturasPeruChile As Boolean = False
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    ''' <summary>
    ''' The constructor fills it with the CIF, a tab, then the address.
    ''' </summary>
    Public espacio As String = "" 'Esta variable es solo para Peru-Chile
    Private fechaMigracion As Date
    ''' <summary>
    ''' Set only when the migration date is non-empty and parses.
    ''' </summary>
    Private HaMigrado As Boolean = False
    ''' <summary>
    ''' Keyed by a string; these totals start at zero.
    ''' </summary>
    Private fPago As New Dictionary(Of String, Double)
    Private totalDia As Double = 0
    Private totalimpuestos As Double
    Private totalDeposito As Double = 0
    Private totalDevoluciones As Double = 0
    Private modificacionesPositivas As Double = 0
    Private cobroVales As Double = 0
    Private TotalPagadoConTarjetasRegalo As Double

End Class
