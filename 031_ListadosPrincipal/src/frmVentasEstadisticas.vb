' Statistics menu form that lets the user choose a date range, month or year and then opens sales,
' cash, discount, expense, reservation, profit and occupancy reports. It is built in one of two
' ways. The shared Instance property keeps one open form over a connection it is given. The
' parameterless constructor reads the terminal identifiers from the local Informes.accdb and opens
' its own main connection. Both paths end in lanzarPrincipal, which creates the controls and
' applies colours, sizing and translation; Load then reads company options. Buttons built on
' Ventas fill the informes table of the reports database through bdInformes, and MostrarReport
' shows an embedded report only if that table has rows; the other buttons pass the chosen range to
' a Graficos class such as GraficosCaja.
Imports System.IO
Imports System.Data.OleDb
Imports Listados_Caja_Ventas
Imports UtilidadesNet

Public Class frmVentasEstadisticas


    ''' <summary>
    ''' Reference width and height for resizing: lanzarPrincipal hands them to
    ''' tam.ObtenerDimensiones and CambiarTamaño, then overwrites them with the form's own size once
    ''' that resize is done.
    ''' </summary>
    Private anchoOrigen As Double
    Private altoOrigen As Double
    ''' <summary>
    ''' The one form handed out by Instance; FormClosing and bt_salir reset it to Nothing so the
    ''' next Instance call builds a new form instead of returning a closed one.
    ''' </summary>
    Private Shared singleInstance As frmVentasEstadisticas
    ''' <summary>
    ''' Main database wrapper; the constructors set it, and Load rebuilds it over the same con
    ''' before any of this form's queries run.
    ''' </summary>
    Private bd As ConexionNet
    Private cr As UtilidadesNet.Utilidades1Net
    ''' <summary>
    ''' Wrapper over the Informes.accdb connection opened by AbroConexionInformes; the Ventas report
    ''' builders get it, HayDatos counts its informes table, and the Disposed handler closes its
    ''' connection.
    ''' </summary>
    Private bdInformes As ConexionNet
    ''' <summary>
    ''' Taken from opciones.moduloFacturas in CargarDatosIniciales and passed to FrmSelVentasXDias
    ''' by the sales-by-hour and reservations buttons.
    ''' </summary>
    Private ActivoFacturas As Boolean = False
    ''' <summary>
    ''' Becomes True only when the CierreCajaActivado row of relaciones_Fijas has datoa exactly
    ''' "SI"; any other text, a null or a missing row leaves it False.
    ''' </summary>
    Private CierresCajaActivo As Boolean = False
    Private limiteCierre As Integer = 12
    Private clave As String = "CLAVE_PLACEHOLDER"
    ''' <summary>
    ''' Starts as today's date with the time stripped and is replaced by the FechaCierreBD value
    ''' when CargarDatosIniciales finds a non-empty one.
    ''' </summary>
    Private fechaCierreBd As Date = Date.Now.Date

#Region "Constructores"
    ''' <summary>
    ''' Para cuando viene desde el exe, para las pruebas pasar la conexion con el constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, idiomaTrad As String)
        ' Este código se agregó para conservar la compatibilidad
        ' con el constructor de sobrecarga para singletons
        con = conexion
        ' The wrapper is built over the connection handed in, so this form shares that connection
        ' rather than opening its own main one.
        bd = New UtilidadesNet.ConexionNet(con)
        'Formularios llamados desde VB6
        disco_num = disco
        procesador = proc
        ' tam needs con, disco_num and procesador, so those three must be assigned above this
        ' line.
        tam = New RedimensionarNet(con, disco_num, procesador)
        idioma = idiomaTrad
        ' The terminal id is the disk string followed directly by the processor string, with no
        ' separator.
        Idterminal = disco_num & procesador
        AbroConexionInformes()
        ' tipo_programa must be known before lanzarPrincipal, which tests it to choose modoCaja.
        tipo_programa = obtenerNombreBD()
        ' Runs last because it calls InitializeComponent; no control exists until then, and it
        ' reads idioma and tipo_programa set above.
        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' Constructor Llamado desde Menú Listados
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Fills disco_num and procesador by reference from Informes.accdb before tam and
        ' Idterminal use them; both stay empty if listadostemporal has no row.
        ObtenerDisco_Procesador(disco_num, procesador)
        ' con is taken from the wrapper's _conexion so the rest of the form works exactly as in
        ' the constructor that receives a connection.
        bd = UtilidadesNet.ConexionNet.AbrirConexion()
        con = bd._conexion
        tam = New RedimensionarNet(con, disco_num, procesador)
        Idterminal = disco_num & procesador
        AbroConexionInformes()
        tipo_programa = obtenerNombreBD()
        ' Default language, kept when opciones has no row or its idioma is null.
        idioma = "Castellano"

        ' Como es llamado desde el menú principal, obtenemos el idioma de la tabla opciones
        Dim rsIdioma As DataTableReader = bd.ConsultaBD_DataTableReader("Select idioma from opciones")

        If rsIdioma.Read Then
            ' IIf evaluates both arms, so the column is read even when it is null; the IsDBNull
            ' test only decides which value is kept.
            idioma = IIf(IsDBNull(rsIdioma("idioma")), "Castellano", rsIdioma("idioma"))
        End If

        ' Called after idioma is final, because lanzarPrincipal decides from it whether to
        ' translate the form.
        lanzarPrincipal()

    End Sub

#End Region

    ''' <summary>
    ''' Este código se agrego para conservar la compatibilidad de llamadas únicas desde VB6
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Si se quiere llamar como formulario embebido, debe eliminarse este código o no llamarse</remarks>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, idiomaTrad As String) As frmVentasEstadisticas
        Get
            ' The parameters matter only on the first call; later calls bring the existing form to
            ' the front and ignore the connection, disk, processor and language passed in.
            If (singleInstance Is Nothing) Then
                singleInstance = New frmVentasEstadisticas(conexion, disco, proc, idiomaTrad)
            Else
                singleInstance.Activate()
            End If
            Return singleInstance
        End Get
    End Property
    ''' <summary>
    ''' Both constructors call this as their last step, so col, the reference size and modoCaja are
    ''' all ready before the Load handler runs.
    ''' </summary>
    Public Sub lanzarPrincipal()

        InitializeComponent()

        ' The colouring key is the assembly name, a hyphen and the full type name of this form.
        col = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "-" & Me.GetType().ToString)
        col.ColorearFormulario(Me)

        ' The stored reference size is read first and then used to scale the form from its
        ' designer size.
        tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen, False)
        ' After scaling, the reference size becomes the form's actual size.
        anchoOrigen = Me.Width
        altoOrigen = Me.Height

        CargarIdiomasNeteleccionado()

        colorletralabel = col.Obtenercolorletra
        colorMarcoBoton = col.ObtenerColor_MarcoBoton
        ' tipo_programa is upper-cased by obtenerNombreBD, so a database file named fastfood.accdb
        ' gives "FASTFOOD" and modoCaja 1; the Contains test is case-sensitive and depends on that
        ' upper-casing.
        Dim esFastFood As Boolean = tipo_programa.Contains("FASTFOOD")
        If esFastFood Then
            modoCaja = 1  ' Si es modoCaja =1 es facturas, si modocaja =0 es ticket
        Else
            modoCaja = 0
        End If
    End Sub
    Private Sub CargarIdiomasNeteleccionado()

        ' Exact, case-sensitive comparison: only the literal "Castellano" skips translation; any
        ' other value translates the form in place over the main connection.
        If idioma <> "Castellano" Then
            traductor = New IdiomasNet
            traductor.TraducirFormulario(con, Me)
        End If

    End Sub
    ''' <summary>
    ''' Opens Informes.accdb in the application folder with the ACE 12.0 provider; Open raises if
    ''' the file or provider is missing, which stops the constructor before lanzarPrincipal.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim cadenaConexion As String
        cadenaConexion = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb"
        conexionInformes = New OleDbConnection(cadenaConexion)
        conexionInformes.Open()
        ' The open connection is kept in conexionInformes and wrapped here; it stays open for the
        ' life of the form.
        bdInformes = New ConexionNet(conexionInformes)
    End Sub
    ''' <summary>
    ''' Example: a data source ending in Rest.v2.mdb gives the file name Rest.v2.mdb, the text
    ''' before the first dot "Rest", and the result "REST".
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim princ As String = ""
        princ = Split(Path.GetFileName(con.DataSource), ".")(0)
        ' If the connection string contains "tcp:" or "server" in any letter case, the data source
        ' names a server rather than a file, so the catalog name from con.Database is used.
        If LCase(con.ConnectionString).Contains("tcp:") Or LCase(con.ConnectionString).Contains("server") Then
            princ = con.Database
        End If
        Return UCase(princ)
    End Function
    ''' <summary>
    ''' Reads only the first row of listadostemporal: column list2 becomes the disk string and list1
    ''' the processor string. Both are cleared first, so they stay empty when the table has no rows.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        Dim cadenaConexion As String
        Dim con_Info As OleDbConnection
        disco = ""
        procesador = ""
        cadenaConexion = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb"
        con_Info = New OleDbConnection(cadenaConexion)
        con_Info.Open()
        Try
            Dim bd As ConexionNet = New ConexionNet(con_Info)
            Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("select * from listadostemporal")
            If rs.Read Then
                disco = rs("list2")
                procesador = rs("list1")
            End If
        Finally
            ' Closes this temporary connection even when the query raises; it is separate from the
            ' reports connection later kept in bdInformes.
            con_Info.Close()
        End Try
    End Sub
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared reference here covers every way of closing, so Instance never
        ' returns a closed form.
        singleInstance = Nothing
    End Sub
    Private Sub frmVentasEstadisticas_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The reports connection opened by AbroConexionInformes for this form is released with it.
        If bdInformes IsNot Nothing AndAlso bdInformes._conexion IsNot Nothing Then
            bdInformes._conexion.Close()
        End If
    End Sub

    Private Sub frm_Principal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rebuilds bd over con, replacing the constructor's wrapper; cr then receives this bd with
        ' the disk, processor, program type and application folder.
        bd = New UtilidadesNet.ConexionNet(con)
        cr = New UtilidadesNet.Utilidades1Net(bd, disco_num, procesador, tipo_programa, Application.StartupPath)

        ' The multi-day listing setting is read through the new bd before PantallaInicial loads
        ' the rest of the options.
        PermiteListadoVariosDias = ObtenerPermiteListadoVariosDias(bd)
        PantallaInicial()

        ' col was created by lanzarPrincipal during construction, so it is always set by the time
        ' Load runs.
        Estadisticas.BackColor = col.ObtenerColor_Resalto

    End Sub
    ''' <summary>
    ''' Loads company options and closure settings, applies program-type restrictions, then colours
    ''' the separator line.
    ''' </summary>
    Public Sub PantallaInicial()
        CargarDatosIniciales()
        RestriccionesTipoPrograma()
        LineaHorizontal1.ColorLinea = col.ObtenerColor_Barras

    End Sub
    Sub CargarDatosIniciales()
        Dim rs As DataTableReader
        Dim SQL As String

        ' Only the first opciones row is read. A null name, address or currency symbol becomes an
        ' empty string, but moduloFacturas is assigned without a null check, so a null there
        ' raises.
        rs = bd.ConsultaBD_DataTableReader("Select nombre, direccion,simbolo,modulofacturas, NumDecimales from opciones")

        If rs.Read Then
            Emp_Nombre = IIf(IsDBNull(rs("nombre")), "", rs("nombre"))
            Emp_Dir = IIf(IsDBNull(rs("direccion")), "", rs("direccion"))
            Emp_Simbolo = IIf(IsDBNull(rs("simbolo")), "", rs("simbolo"))
            ActivoFacturas = rs("moduloFacturas")
        End If

        ' The nested checks below reject a missing row, then null, then empty text, and then
        ' anything but "SI", in that order.
        SQL = "select datoa from relaciones_Fijas where indice = 'CierreCajaActivado'"

        rs = bd.ConsultaBD_DataTableReader(SQL)

        If rs.Read Then
            If Not IsDBNull(rs("datoa")) Then
                If rs("datoa").ToString.Length > 0 Then
                    If rs("datoa").ToString = "SI" Then
                        CierresCajaActivo = True
                    End If
                End If
            End If
        End If

        SQL = "select * from relaciones_fijas where indice ='FechaCierreBD'"

        rs = bd.ConsultaBD_DataTableReader(SQL)

        If rs.Read Then
            If Not IsDBNull(rs("datoa")) Then
                If rs("datoa").ToString.Length > 0 Then
                    ' The stored text must be a two-digit day, a two-digit month and a four-digit
                    ' year separated by slashes; ParseExact with the invariant culture raises on
                    ' any other shape instead of keeping the default.
                    fechaCierreBd = Date.ParseExact(rs("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                End If
            End If
        End If

        ' rs is reassigned for each query, and only the last reader is closed here.
        rs.Close()

    End Sub
    Private Sub RestriccionesTipoPrograma()

    End Sub
    Private Function EsRepDominicana() As Boolean
        ' With On Error Resume Next, any failure such as a missing table or column leaves the
        ' result False.
        On Error Resume Next
        EsRepDominicana = False
        Dim sql As String
        Dim res As DataTableReader
        sql = "Select bandera,nombre from ConfiguracionRegional"
        res = bd.ConsultaBD_DataTableReader(sql)
        If res.Read Then
            If Not IsDBNull(res("nombre")) Then
                ' Only the first ConfiguracionRegional row counts; its name is upper-cased and
                ' compared with the literal "REPUBLICA DOMINICANA", which has no accent.
                If UCase(res("nombre")) = "REPUBLICA DOMINICANA" Then
                    EsRepDominicana = True
                End If
            End If
        End If
        On Error GoTo 0
    End Function
    Private Function HayDatos() As Boolean
        Dim ret As Boolean = False
        ' Counts the rows the last report builder left in the informes table of Informes.accdb;
        ' MostrarReport calls this only after the builder has run.
        Dim rs = bdInformes.ConsultaBD_DataTableReader("Select count(*) as cantidad from informes")
        If rs.Read Then
            If rs("cantidad") > 0 Then
                ret = True
            End If
        End If
        Return ret
    End Function
    Private Sub bt_salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_salir.Click
        ' Cleared before Close so a later Instance call builds a fresh form.
        singleInstance = Nothing
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shows frmEspera modally at posicionEspera and tamañoEspera, then opens frmGrafico with the
    ''' embedded report resource named by rpt, but only if the informes table has rows.
    ''' </summary>
    Private Sub MostrarReport(ByVal rpt As String)
        Dim espera As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma)
        espera.ShowDialog()
        ' Hidden first so a "no data" message left by an earlier report disappears when this one
        ' has data.
        lblInfoNoDatos.Visible = False
        If HayDatos() Then
            Dim gr As New frmGrafico
            gr.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            ' Show is non-modal, so several report windows can be open at once and this form stays
            ' usable.
            gr.Show()
        Else
            lblInfoNoDatos.Visible = True
        End If

    End Sub

    Private Sub cmdProductosMasVendidos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProductosMasVendidos.Click, lblProductosMasVendidos.Click
        Dim fechas As New frmFechas(False, False)
        Dim vtas As Ventas
        If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Places the wait form over fr_botones. Example: form Left 100 and fr_botones.Left 10
            ' give X 113; form Top 50 and fr_botones.Top 40 give Y 50+40+40+23 = 153, because
            ' fr_botones.Top is added twice.
            posicionEspera = New Point(Me.Left + fr_botones.Left + 3, Me.Top + fr_botones.Top + fr_botones.Top + 23)
            tamañoEspera = fr_botones.Size
            vtas = New Ventas(bd, bdInformes, col, tam, idioma, tipo_programa, False)
            ' The builder must run before MostrarReport, which only reads what it wrote into the
            ' informes table.
            vtas.CrearInformeProductosMasVendidos(fechas.fechaDesde, fechas.fechaHasta)
            MostrarReport("Listados_Principal.productosmasvendidos.rdlc")
        End If
    End Sub

    Private Sub cmdEmpleadoMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmpleadoMes.Click, lblEmpleadoMes.Click
        Dim fechas As New frmFechas(False, False)
        Dim vtas As Ventas
        If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
            posicionEspera = New Point(Me.Left + fr_botones.Left + 3, Me.Top + fr_botones.Top + fr_botones.Top + 23)
            tamañoEspera = fr_botones.Size
            vtas = New Ventas(bd, bdInformes, col, tam, idioma, tipo_programa, False)
            vtas.CrearInformeEmpleadodelMes(fechas.fechaDesde, fechas.fechaHasta)
            MostrarReport("Listados_Principal.EmpleadoMes.rdlc")
        End If
    End Sub

    Private Sub cmdDsctoRealizados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDsctoRealizados.Click, lblDsctoRealizados.Click
        ' FrmSeleccion supplies the view type, month and year; a "MES" view covers one calendar
        ' month, and any other value covers the whole year.
        Dim sel As New FrmSeleccion(False)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mes As Integer = -1


            ' The Graficos classes receive a zero position and size, unlike the Ventas buttons,
            ' which place the wait form over fr_botones.
            posicionEspera = New Point(0, 0)
            tamañoEspera = New Size(0, 0)

            If sel.tipoVista = "MES" Then
                mes = sel.mes1
                Dim diaMaximo As Integer
                ' Month 4 gives 30, and month 2 gives 29 only when Date.IsLeapYear is true for the
                ' chosen year. A month outside 1 to 12 leaves diaMaximo at 0, and the New Date
                ' below then raises.
                Select Case mes
                    Case 1, 3, 5, 7, 8, 10, 12
                        diaMaximo = 31
                    Case 4, 6, 9, 11
                        diaMaximo = 30
                    Case 2
                        If Date.IsLeapYear(sel.AÑO1) Then
                            diaMaximo = 29
                        Else
                            diaMaximo = 28
                        End If
                End Select
                Dim fechaDesde As Date = New Date(sel.AÑO1, sel.mes1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, sel.mes1, diaMaximo)
                Dim graficosdtos = New GraficosDescuentos(posicionEspera, tamañoEspera, idioma, migracion)
                graficosdtos.MostrarDescuentos(cmdDsctoRealizados.Text, fechaDesde, fechaHasta, False, "", sel.formato, False)
            Else
                ' Year view: the range runs from the first to the last day of sel.AÑO1 and goes to
                ' the by-month report method.
                Dim fechaDesde As Date = New Date(sel.AÑO1, 1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, 12, 31)
                Dim graficosdtos = New GraficosDescuentos(posicionEspera, tamañoEspera, idioma, migracion)
                graficosdtos.MostrarReportDescuentosXMeses(cmdDsctoRealizados.Text, fechaDesde, fechaHasta, False, "", sel.formato, False)
            End If

        End If
    End Sub
    Private Sub cmdGraficoVentasxEmpleados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGraficoVentasxEmpleados.Click, lblGraficoVentasxEmpleados.Click
        Dim sel As New FrmSeleccion(False)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' mes stays -1 unless the view is "MES"; this report takes the year, the month and the
            ' ch_Completo flag instead of a date range.
            Dim mes As Integer = -1
            If sel.tipoVista = "MES" Then
                mes = sel.mes1
            End If
            posicionEspera = New Point(0, 0)
            tamañoEspera = New Size(0, 0)
            Dim gp = New GraficosVentasEmpleados(posicionEspera, tamañoEspera, idioma, migracion)
            gp.MostrarVentasXEmpleados(cmdGraficoVentasxEmpleados.Text, Nothing, sel.AÑO1, mes, sel.ch_Completo.Checked, "", sel.formato)
        End If

    End Sub
    Private Sub cmdRetiradasDiarias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRetiradasDiarias.Click, lblRetiradasDiarias.Click
        Dim sel As New FrmSeleccion(False)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mes As Integer = -1
            posicionEspera = New Point(0, 0)
            tamañoEspera = New Size(0, 0)
            If sel.tipoVista = "MES" Then
                mes = sel.mes1
                Dim diaMaximo As Integer
                ' Same month-end rule as the discount button; only the Graficos class and its two
                ' report methods differ.
                Select Case mes
                    Case 1, 3, 5, 7, 8, 10, 12
                        diaMaximo = 31
                    Case 4, 6, 9, 11
                        diaMaximo = 30
                    Case 2
                        If Date.IsLeapYear(sel.AÑO1) Then
                            diaMaximo = 29
                        Else
                            diaMaximo = 28
                        End If
                End Select
                Dim fechaDesde As Date = New Date(sel.AÑO1, sel.mes1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, sel.mes1, diaMaximo)
                Dim graficosRetiradas = New GraficosRetiradas(posicionEspera, tamañoEspera, idioma, migracion)
                graficosRetiradas.MostrarRetiradas(cmdRetiradasDiarias.Text, fechaDesde, fechaHasta, False, "", sel.formato, False)
            Else
                Dim fechaDesde As Date = New Date(sel.AÑO1, 1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, 12, 31)
                Dim graficosRetiradas = New GraficosRetiradas(posicionEspera, tamañoEspera, idioma, migracion)
                graficosRetiradas.MostrarReportRetiradasXMeses(cmdRetiradasDiarias.Text, fechaDesde, fechaHasta, False, "", sel.formato, False)
            End If
        End If

    End Sub
    Private Sub cmdCajaxDias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCajaxDias.Click, lblCajaxDias.Click

        Dim sel As New FrmSeleccion(False)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mes As Integer = -1
            posicionEspera = New Point(0, 0)
            tamañoEspera = New Size(0, 0)
            If sel.tipoVista = "MES" Then
                mes = sel.mes1
                Dim diaMaximo As Integer
                ' Month view gives a per-day report over the month; the year view calls
                ' MostrarReportXMeses over the whole year.
                Select Case mes
                    Case 1, 3, 5, 7, 8, 10, 12
                        diaMaximo = 31
                    Case 4, 6, 9, 11
                        diaMaximo = 30
                    Case 2
                        If Date.IsLeapYear(sel.AÑO1) Then
                            diaMaximo = 29
                        Else
                            diaMaximo = 28
                        End If
                End Select
                Dim fechaDesde As Date = New Date(sel.AÑO1, sel.mes1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, sel.mes1, diaMaximo)
                Dim gc = New GraficosCaja(posicionEspera, tamañoEspera, idioma, migracion)
                gc.MostrarReportXDias(cmdCajaxDias.Text, fechaDesde, fechaHasta, False, "", sel.formato, False)
            Else
                Dim fechaDesde As Date = New Date(sel.AÑO1, 1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, 12, 31)
                Dim gc = New GraficosCaja(posicionEspera, tamañoEspera, idioma, migracion)
                gc.MostrarReportXMeses(cmdCajaxDias.Text, fechaDesde, fechaHasta, False, "", sel.formato, False)
            End If
        End If

    End Sub
    Private Sub cmdGastosCaja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGastosCaja.Click, lblGastosCaja.Click
        Dim sel As New FrmSeleccion(False)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mes As Integer = -1
            posicionEspera = New Point(0, 0)
            tamañoEspera = New Size(0, 0)
            If sel.tipoVista = "MES" Then
                mes = sel.mes1
                Dim diaMaximo As Integer
                ' Unlike the other Graficos calls on this form, both branches here pass True as
                ' the fourth argument.
                Select Case mes
                    Case 1, 3, 5, 7, 8, 10, 12
                        diaMaximo = 31
                    Case 4, 6, 9, 11
                        diaMaximo = 30
                    Case 2
                        If Date.IsLeapYear(sel.AÑO1) Then
                            diaMaximo = 29
                        Else
                            diaMaximo = 28
                        End If
                End Select
                Dim fechaDesde As Date = New Date(sel.AÑO1, sel.mes1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, sel.mes1, diaMaximo)
                Dim grG = New GraficosGastos(posicionEspera, tamañoEspera, idioma, migracion)
                grG.MostrarGastos(cmdGastosCaja.Text, fechaDesde, fechaHasta, True, "", sel.formato, False)
            Else
                Dim fechaDesde As Date = New Date(sel.AÑO1, 1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, 12, 31)
                Dim grG = New GraficosGastos(posicionEspera, tamañoEspera, idioma, migracion)
                grG.MostrarReportGastosXMeses(cmdGastosCaja.Text, fechaDesde, fechaHasta, True, "", sel.formato, False)
            End If
        End If

    End Sub

    Private Sub cmdGraficoVentasxZonas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGraficoVentasxZonas.Click, lblGraficoVentasxZonas.Click
        Dim sel As New FrmSeleccion(False)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mes As Integer = -1
            ' Same pattern as the employee chart: -1 for the month unless the view is "MES", with
            ' the year and ch_Completo passed straight through.
            If sel.tipoVista = "MES" Then
                mes = sel.mes1
            End If
            posicionEspera = New Point(0, 0)
            tamañoEspera = New Size(0, 0)
            Dim gp = New GraficosVentasZonas(posicionEspera, tamañoEspera, idioma, migracion)
            gp.MostrarVentasXZonas(cmdGraficoVentasxZonas.Text, Nothing, sel.AÑO1, mes, sel.ch_Completo.Checked, "", sel.formato)
        End If

    End Sub
    Private Sub cmdVentasMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVentasMes.Click, lblVentasMes.Click
        ' FrmSelVentasXDias receives ActivoFacturas and the button caption; outside the "MES" view
        ' it supplies its own fechaDesde and fechaHasta, which are used unchanged.
        Dim sel As New FrmSelVentasXDias(ActivoFacturas, True, cmdVentasMes.Text)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mes As Integer = -1
            If sel.tipoVista = "MES" Then
                mes = sel.mes1
                Dim diaMaximo As Integer
                Select Case mes
                    Case 1, 3, 5, 7, 8, 10, 12
                        diaMaximo = 31
                    Case 4, 6, 9, 11
                        diaMaximo = 30
                    Case 2
                        If Date.IsLeapYear(sel.AÑO1) Then
                            diaMaximo = 29
                        Else
                            diaMaximo = 28
                        End If
                End Select
                Dim fechaDesde As Date = New Date(sel.AÑO1, sel.mes1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, sel.mes1, diaMaximo)
                posicionEspera = New Point(0, 0)
                tamañoEspera = New Size(0, 0)
                Dim gc = New GraficosCaja(posicionEspera, tamañoEspera, idioma, migracion)
                gc.MostrarReportXHoras(cmdVentasMes.Text, fechaDesde, fechaHasta, False, "", sel.formato, False)
            Else
                posicionEspera = New Point(0, 0)
                tamañoEspera = New Size(0, 0)
                Dim gc = New GraficosCaja(posicionEspera, tamañoEspera, idioma, migracion)
                gc.MostrarReportXHoras(cmdVentasMes.Text, sel.fechaDesde, sel.fechaHasta, False, "", sel.formato, False)
            End If
        End If

    End Sub
    Private Sub cmdReservasHora_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReservasHora.Click, lblReservasHora.Click
        Dim sel As New FrmSelVentasXDias(ActivoFacturas, True, cmdReservasHora.Text)
        If sel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mes As Integer = -1
            ' Both branches call MostrarReportReservas, but the month branch passes True as the
            ' fourth argument and the free-range branch passes False.
            If sel.tipoVista = "MES" Then
                mes = sel.mes1
                Dim diaMaximo As Integer
                Select Case mes
                    Case 1, 3, 5, 7, 8, 10, 12
                        diaMaximo = 31
                    Case 4, 6, 9, 11
                        diaMaximo = 30
                    Case 2
                        If Date.IsLeapYear(sel.AÑO1) Then
                            diaMaximo = 29
                        Else
                            diaMaximo = 28
                        End If
                End Select
                Dim fechaDesde As Date = New Date(sel.AÑO1, sel.mes1, 1)
                Dim fechaHasta As Date = New Date(sel.AÑO1, sel.mes1, diaMaximo)
                posicionEspera = New Point(0, 0)
                tamañoEspera = New Size(0, 0)
                Dim gr As New GraficosReservas(posicionEspera, tamañoEspera, idioma, migracion)
                gr.MostrarReportReservas(cmdReservasHora.Text, fechaDesde, fechaHasta, True, "", sel.formato, False)
            Else
                posicionEspera = New Point(0, 0)
                tamañoEspera = New Size(0, 0)
                Dim gr As New GraficosReservas(posicionEspera, tamañoEspera, idioma, migracion)
                gr.MostrarReportReservas(cmdReservasHora.Text, sel.fechaDesde, sel.fechaHasta, False, "", sel.formato, False)
            End If
        End If
    End Sub

    Private Sub cmdVentasxComensales_Click(sender As Object, e As EventArgs) Handles cmdVentasxComensales.Click, lblVentasxComensales.Click
        Dim fechas As New frmFechas(False, False)
        Dim vtas As Ventas
        If fechas.ShowDialog = DialogResult.OK Then
            ' Same wait-form placement formula as the best-selling products button.
            posicionEspera = New Point(Me.Left + fr_botones.Left + 3, Me.Top + fr_botones.Top + fr_botones.Top + 23)
            tamañoEspera = fr_botones.Size
            vtas = New Ventas(bd, bdInformes, col, tam, idioma, tipo_programa, False)
            ' Fills the informes table for the chosen range before MostrarReport checks it for
            ' rows.
            vtas.CrearListadoVentasXcomensales(fechas.fechaDesde, fechas.fechaHasta)
            MostrarReport("Listados_Principal.VentasXComensales.rdlc")
        End If
    End Sub

    Private Sub cmdBeneficios_Click(sender As Object, e As EventArgs) Handles cmdBeneficios.Click, lblBeneficios.Click
        Dim fechas As New frmFechas(False, False)
        Dim vtas As Ventas
        If fechas.ShowDialog = DialogResult.OK Then
            ' The supplier dialog opens only after the dates are accepted; cancelling either
            ' dialog shows no report.
            Dim selprov As New frmSeleccionProveedores
            If selprov.ShowDialog = DialogResult.OK Then
                posicionEspera = New Point(Me.Left + fr_botones.Left + 3, Me.Top + fr_botones.Top + fr_botones.Top + 23)
                tamañoEspera = fr_botones.Size
                vtas = New Ventas(bd, bdInformes, col, tam, idioma, tipo_programa, False)
                ' The supplier code and type from the dialog go to the builder, with an empty
                ' string as the last argument.
                vtas.CrearListadoBeneficios(fechas.fechaDesde, fechas.fechaHasta, selprov.CodProv, selprov.Tipo, "")
                MostrarReport("Listados_Principal.Beneficios.rdlc")
            End If
        End If
    End Sub

    Private Sub cmdOcupacionXHoras_Click(sender As Object, e As EventArgs) Handles cmdOcupacionXHoras.Click, lblOcupacionXHoras.Click
        Dim fechas As New frmFechas(False, False)
        Dim vtas As Ventas
        If fechas.ShowDialog = DialogResult.OK Then
            ' The employee dialog is built with True and opens only after the dates are accepted.
            Dim selemp As New frmSeleccionEmpleados(True)
            If selemp.ShowDialog = DialogResult.OK Then
                Dim codEmp As Long = -1
                Dim nomEmp As String = ""
                If selemp.todos = False Then
                    With selemp.emp
                        codEmp = .codigo
                        nomEmp = .nombre & " " & .apellidos
                    End With
                End If
                posicionEspera = New Point(Me.Left + fr_botones.Left + 3, Me.Top + fr_botones.Top + fr_botones.Top + 23)
                tamañoEspera = fr_botones.Size
                vtas = New Ventas(bd, bdInformes, col, tam, idioma, tipo_programa, False)
                vtas.CrearListadoOcupacionXHoras(fechas.fechaDesde, fechas.fechaHasta, False, "", codEmp, nomEmp)
                MostrarReport("Listados_Principal.OcupacionXHoras.rdlc")
            End If
        End If
    End Sub


End Class
