' Builds discount charts for a date range, either per day or per month. A public Mostrar method
' runs on the UI thread. It creates a second GraficosDescuentos, copies the range, title and
' comparison flag into it, and runs one of that instance's private loaders on a new thread while a
' wait form stays responsive. The loader rebuilds the informes table from invoice and receipt
' discount sums, taken from the current database and, when present, a migrated Access file, then
' stamps every row with the company name, dates, title and axis labels. Once the thread ends,
' frmGraficoEstadisticas opens with an embedded report picked by formato.
Imports System.Globalization
Imports System.Threading
Imports UtilidadesNet

Public Class GraficosDescuentos
    ''' <summary>
    ''' Company name from the first opciones row, or empty when that value is null; it is written
    ''' into texto35 of every informes row.
    ''' </summary>
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim bd As ConexionNet
    Dim bdInformes As ConexionNet
    ''' <summary>
    ''' Kept only so it can be passed on to the loader instance that each Mostrar method builds.
    ''' </summary>
    Dim migracion As Boolean
    Dim conexion As OleDb.OleDbConnection
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As ColorearNet
    Dim tamEspera As RedimensionarNet
    Dim idiomaTrad As String

    ''' <summary>
    ''' The instance the worker thread runs on. The UI instance sets its desde, hasta,
    ''' listadoCompleto, titulo and comparacion before starting the thread; after the start, only
    ''' the worker reads them.
    ''' </summary>
    Dim mCargarDatos As GraficosDescuentos
    Dim mThreadCarga As Thread

    ''' <summary>
    ''' Inclusive range for the SQL between clauses and for the seed loops; when hasta is before
    ''' desde, no seed rows are made.
    ''' </summary>
    Dim desde As Date
    Dim hasta As Date
    Dim anyo1 As Integer
    Dim anyo2 As Integer
    Dim mes1 As Integer
    Dim mes2 As Integer
    Dim listadoCompleto As Boolean
    Dim titulo As String
    ''' <summary>
    ''' When True, the monthly queries also read the same range one year earlier; the daily queries
    ''' do not read this flag.
    ''' </summary>
    Dim comparacion As Boolean = False
    Dim empleadoActual As Empleado
    ''' <summary>
    ''' Format used for the # date literals in the queries. The constructor switches it to yyyyMMdd
    ''' for server-style connection strings, so 5 March 2024 gives 03/05/2024 by default and
    ''' 20240305 after the switch.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"
    Dim ChilePeru As Boolean = False
    Dim fechaMigracion As Date
    ''' <summary>
    ''' Set only when relaciones_fijas holds a non-empty FechaMigracion; it decides whether the
    ''' loaders look for the migrated database file.
    ''' </summary>
    Dim HaMigrado As Boolean = False

    ''' <summary>
    ''' Reads the company settings on the calling thread. Each Mostrar method calls this again for
    ''' its loader instance, so that instance gets its own Emp_Nombre, ChilePeru, HaMigrado and
    ''' formatoFecha.
    ''' </summary>
    Public Sub New(_posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, _migracion As Boolean)
        bd = New ConexionNet(con)
        bdInformes = New ConexionNet(conexionInformes)
        migracion = _migracion

        conexion = con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = col
        tamEspera = tam
        idiomaTrad = _idiomaTrad

        Dim reader As DataTableReader
        ' Only the first opciones row counts; with no rows, Emp_Nombre and Emp_Dir stay empty.
        reader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        If (reader.Read()) Then
            Emp_Nombre = IIf(IsDBNull(reader("nombre")), "", reader("nombre"))
            Emp_Dir = IIf(IsDBNull(reader("direccion")), "", reader("direccion"))
        End If
        ChilePeru = EsChilePeru()

        ' datoa must be written day/month/year, as in 31/12/2022. A non-empty value in any other
        ' form makes ParseExact throw, and the constructor fails. A null or empty value leaves
        ' HaMigrado False.
        reader = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If reader.Read Then
            If Not IsDBNull(reader("datoa")) Then
                If Not reader("datoa").ToString.Length = 0 Then
                    fechaMigracion = DateTime.ParseExact(reader("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    HaMigrado = True
                End If
            End If
        End If
        reader.Close()

        ' LCase makes the match case-insensitive, so a connection string holding Server= or tcp:
        ' anywhere switches the literals to yyyyMMdd; otherwise they stay month/day/year.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server") Then formatoFecha = "yyyyMMdd"
    End Sub

    ''' <summary>
    ''' Returns True only when the first ConfiguracionRegional row names Chile or Peru, in any
    ''' letter case. Any runtime error jumps to finEsChilePeru and resumes at the exit label, and
    ''' since the return value is then never assigned, the result is False.
    ''' </summary>
    Private Function EsChilePeru() As Boolean
        On Error GoTo finEsChilePeru

        Dim esPaisBoleta As Boolean = False
        Dim consulta As String = "Select bandera,nombre from ConfiguracionRegional"
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            If Not IsDBNull(reader("nombre")) Then
                If UCase(reader("nombre")) = "CHILE" Or UCase(reader("nombre")) = "PERU" Then
                    esPaisBoleta = True
                End If
            End If
        End If
        EsChilePeru = esPaisBoleta

Salida_EsChilePeru:
        On Error GoTo 0
        Exit Function
finEsChilePeru:
        Resume Salida_EsChilePeru
    End Function

    ''' <summary>
    ''' The thread target AddressOf mCargarDatos.MostrarDescuentos binds to the parameterless
    ''' private overload, the only one that matches ThreadStart. The worker therefore runs the daily
    ''' loader, not this method again.
    ''' </summary>
    Public Sub MostrarDescuentos(_titulo As String, _desde As Date, _hasta As Date, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)


        mCargarDatos = New GraficosDescuentos(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado
        mThreadCarga = New Thread(AddressOf mCargarDatos.MostrarDescuentos)
        mThreadCarga.Start()

        ' The loop polls IsAlive and calls DoEvents, so the UI thread keeps handling messages
        ' while the worker fills informes. The wait form is closed as soon as the thread is no
        ' longer alive.
        Dim refEspera As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        refEspera.Show()
        Dim enCurso As Boolean = True
        Do While enCurso
            enCurso = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not enCurso Then refEspera.Cerrar()
        Loop

        ' Shown modally after the loader ends, so the chart form below opens only once this dialog
        ' returns.
        refEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
        refEspera.ShowDialog()

        Dim Grafico As New frmGraficoEstadisticas()
        ' Only BARRAS and PUNTOS set a report, and any other formato leaves ReportEmbeddedResource
        ' unset. The daily chart does not look at comparado when choosing.
        Select Case formato
            Case "BARRAS"
                Grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasBarras.rdlc"
            Case "PUNTOS"
                Grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasPuntos.rdlc"
        End Select
        Grafico.Show()

    End Sub

    ''' <summary>
    ''' Monthly chart. It follows the same thread and wait-form sequence as the daily one, with
    ''' CrearListadDescuentosXMeses as the worker.
    ''' </summary>
    Public Sub MostrarReportDescuentosXMeses(_titulo As String, _desde As Date, _hasta As Date, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)


        mCargarDatos = New Listados_Principal.GraficosDescuentos(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadDescuentosXMeses)
        mThreadCarga.Start()

        Dim refEspera As New frmEspera(Principal.con, posicionEspera, tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        refEspera.Show()
        Dim enCurso As Boolean = True
        Do While enCurso
            enCurso = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not enCurso Then refEspera.Cerrar()
        Loop

        refEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        refEspera.ShowDialog()

        Dim Grafico As New frmGraficoEstadisticas()

        ' With comparado the Series report variants are chosen, otherwise the plain ones; in both
        ' branches a formato other than BARRAS or PUNTOS sets no report.
        If comparado = False Then
            Select Case formato
                Case "BARRAS"
                    Grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarras.rdlc"
                Case "PUNTOS"
                    Grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntos.rdlc"
            End Select
        Else
            Select Case formato
                Case "BARRAS"
                    Grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarrasSeries.rdlc"
                Case "PUNTOS"
                    Grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntosSeries.rdlc"
            End Select
        End If

        Grafico.Show()

    End Sub

#Region "Cargar Datos"
    ''' <summary>
    ''' Maps tipo_programa to the file name looked for in the fotos folder under the startup path.
    ''' An unlisted value returns an empty string, so the File.Exists check then points at the
    ''' folder path itself; File.Exists is False for a folder, and the migrated database is skipped.
    ''' </summary>
    Private Function ObtenerNombreBDAnterior() As String
        Dim nombre_bd As String = ""
        Select Case tipo_programa
            Case "TPVHOSTELERIA"
                nombre_bd = "hosteleria.mdb"
            Case "TPVFASTFOOD"
                nombre_bd = "123Fastfood.mdb"
            Case "TPVCOPAS"
                nombre_bd = "123copas.mdb"
            Case "SHOSTELERIA"
                nombre_bd = "hosteleria.mdb"
            Case "SFASTFOOD"
                nombre_bd = "hosteleria.mdb"
            Case "SCOPAS"
                nombre_bd = "hosteleria.mdb"
        End Select
        Return nombre_bd
    End Function

    ''' <summary>
    ''' Monthly discount totals for desde to hasta, and with comparacion for the same range a year
    ''' earlier. The sources are invoice and receipt header discounts plus codigo = -99 detail
    ''' lines, from the current and, if present, the migrated database.
    ''' </summary>
    Private Sub CrearListadDescuentosXMeses()
        Dim sql As String = ""

        ' Emptying informes first means the fill below loads only its schema, and the later Update
        ' inserts just this run's rows.
        bdInformes.GrabacionBD("Delete from informes")

        Dim reg As DataTableReader

        Dim dtInforme As New DataTable
        Dim dadInforme As New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cmbInforme As New OleDb.OleDbCommandBuilder(dadInforme)
        ' GetInsertCommand(True) names the parameters after the columns. Only an insert command is
        ' set, since every row added here is new.
        dadInforme.InsertCommand = cmbInforme.GetInsertCommand(True)
        dadInforme.Fill(dtInforme)

        ' Zero rows are seeded per month for hasta's year and the year before, so months with no
        ' discounts still appear. For 1 Jan to 31 Mar 2024 that is 6 rows. Stepping starts on the
        ' first day of desde's month, so with 15 Jan to 10 Mar, March still gets seed rows.
        Dim i As Date = New Date(desde.Year, desde.Month, 1)
        Dim nuevaFila As DataRow
        Do While i <= hasta
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = 0
            nuevaFila("texto4") = Format(i, "MMMM")
            nuevaFila("texto5") = hasta.Year.ToString
            dtInforme.Rows.Add(nuevaFila)

            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = 0
            nuevaFila("texto4") = Format(i, "MMMM")
            nuevaFila("texto5") = hasta.AddYears(-1).Year.ToString
            dtInforme.Rows.Add(nuevaFila)

            i = i.AddMonths(1)
        Loop
        'BD de migracion
        If HaMigrado Then
            ' The migrated file is opened with the ACE OLE DB provider and grouped by year and
            ' month like the current database. Its receipts are read only when ChilePeru is True,
            ' and the connection is closed after those queries.
            Dim nombreBDMigracion As String = ObtenerNombreBDAnterior()
            If IO.File.Exists(Application.StartupPath & "\fotos\" & nombreBDMigracion) Then
                Dim cadenaConexion As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombreBDMigracion & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
                Dim conexionBDMigrada As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadenaConexion)
                If conexionBDMigrada.State = ConnectionState.Closed Then
                    conexionBDMigrada.Open()
                End If

                Dim bdAnterior As New ConexionNet(conexionBDMigrada)
                'FACTURA 
                sql = "Select sum(descuento) as totalVentas, month(fechaventa) as mesventa, year(fechaventa) as anyoventa " &
                        "  from cabecera_factura " &
                            " where (cabecera_Factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" & IIf(comparacion, " or cabecera_Factura.fechaventa between #" & Format(desde.AddYears(-1), formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "#", "") & ") group by year(fechaventa), month(fechaventa)"

                reg = bdAnterior.ConsultaBD_DataTableReader(sql)
                Do While reg.Read()
                    nuevaFila = dtInforme.NewRow
                    ' FormatNumber rounds to numDecimales places; with 2 decimals, a total of
                    ' 12.3456 is stored in numerico2 as 12.35.
                    nuevaFila("numerico2") = FormatNumber(FormatNumber(reg("totalVentas"), numDecimales), numDecimales)
                    nuevaFila("texto4") = ObtenerNombreMesXNumero(reg("mesventa"))
                    ' Every queried total is labelled with the year of its sales. With comparacion
                    ' the same range a year earlier is read too, and its totals carry that year.
                    nuevaFila("texto5") = reg("anyoventa").ToString
                    dtInforme.Rows.Add(nuevaFila)
                Loop
                reg.Close()

                'BOLETA
                If ChilePeru Then
                    sql = "Select sum(descuento) as totalVentas, month(fechaventa) as mesventa, year(fechaventa) as anyoventa " &
                        "  from cabecera_boleta " &
                            " where (cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" & IIf(comparacion, " or cabecera_boleta.fechaventa between #" & Format(desde.AddYears(-1), formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "#", "") & ") group by year(fechaventa), month(fechaventa)"

                    reg = bdAnterior.ConsultaBD_DataTableReader(sql)
                    Do While reg.Read()
                        nuevaFila = dtInforme.NewRow
                        nuevaFila("numerico2") = FormatNumber(FormatNumber(reg("totalVentas"), numDecimales), numDecimales)
                        nuevaFila("texto4") = ObtenerNombreMesXNumero(reg("mesventa"))
                        nuevaFila("texto5") = reg("anyoventa").ToString
                        dtInforme.Rows.Add(nuevaFila)
                    Loop
                    reg.Close()
                End If
                conexionBDMigrada.Close()
            End If
        End If
        'FACTURA 
        sql = "Select sum(descuento) as totalVentas, month(fechaventa) as mesventa, year(fechaventa) as anyoventa " &
                "  from cabecera_factura " &
                    " where (cabecera_Factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" & IIf(comparacion, " or cabecera_Factura.fechaventa between #" & Format(desde.AddYears(-1), formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "#", "") & ") group by year(fechaventa), month(fechaventa)"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(FormatNumber(reg("totalVentas"), numDecimales), numDecimales)
            nuevaFila("texto4") = ObtenerNombreMesXNumero(reg("mesventa"))
            nuevaFila("texto5") = reg("anyoventa").ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        ' The join on numero = num_factura ties each -99 line to its header, so the header's
        ' fechaventa filters and groups it. Math.Abs below makes the summed prices positive: lines
        ' of -5 and -2.5 sum to -7.5 and are stored as 7.5.
        sql = "Select sum(detalle_factura.precio) as totalVentas, month(fechaventa) as mesventa, year(fechaventa) as anyoventa " &
              "  from cabecera_factura inner join detalle_factura on cabecera_factura.numero=detalle_factura.num_factura " &
                  " where (cabecera_Factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" & IIf(comparacion, " or cabecera_Factura.fechaventa between #" & Format(desde.AddYears(-1), formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "#", "") & ") and detalle_factura.codigo = -99 " &
                  " group by year(fechaventa), month(fechaventa)"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(FormatNumber(Math.Abs(reg("totalVentas")), numDecimales), numDecimales)
            nuevaFila("texto4") = ObtenerNombreMesXNumero(reg("mesventa"))
            nuevaFila("texto5") = reg("anyoventa").ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        'BOLETA
        sql = "Select sum(descuento) as totalVentas, month(fechaventa) as mesventa, year(fechaventa) as anyoventa " &
                "  from  cabecera_boleta  " &
                    " where (cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" & IIf(comparacion, " or cabecera_boleta.fechaventa between #" & Format(desde.AddYears(-1), formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "#", "") & ") group by year(fechaventa), month(fechaventa)"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(FormatNumber(reg("totalVentas"), numDecimales), numDecimales)
            nuevaFila("texto4") = ObtenerNombreMesXNumero(reg("mesventa"))
            nuevaFila("texto5") = reg("anyoventa").ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        sql = "Select sum(detalle_boleta.precio) as totalVentas, month(fechaventa) as mesventa, year(fechaventa) as anyoventa " &
              "  from cabecera_boleta inner join detalle_boleta on cabecera_boleta.numero=detalle_boleta.num_factura " &
                  " where (cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" & IIf(comparacion, " or cabecera_boleta.fechaventa between #" & Format(desde.AddYears(-1), formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "#", "") & ") and detalle_boleta.codigo = -99 " &
                  " group by year(fechaventa), month(fechaventa)"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(FormatNumber(Math.Abs(reg("totalVentas")), numDecimales), numDecimales)
            nuevaFila("texto4") = ObtenerNombreMesXNumero(reg("mesventa"))
            nuevaFila("texto5") = reg("anyoventa").ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        ' Update inserts the Added rows. It must run before the statements below, because they set
        ' columns on every informes row, and rows still unsaved would miss the stamp.
        dadInforme.Update(dtInforme)

        ' fecha1 and fecha2 are written month/day/year, as Access reads # dates; texto28 and texto29
        ' use the current culture's short date.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") &
                    "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) &
                    "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) &
                    "#,                     texto28= '" & desde.ToShortDateString &
                    "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' Title and axis labels go on every row. Quotes in titulo are doubled so the SQL literal
        ' stays intact, as with Emp_Nombre.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', " &
                               "texto31= '" & "Meses" & "', " &
                               "texto32= '" & "Importe" & "'")
    End Sub

    Private Sub MostrarDescuentos()
        Dim sql As String = ""

        bdInformes.GrabacionBD("Delete from informes")

        Dim reg As DataTableReader

        Dim dtInforme As New DataTable
        Dim dadInforme As New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cmbInforme As New OleDb.OleDbCommandBuilder(dadInforme)
        dadInforme.InsertCommand = cmbInforme.GetInsertCommand(True)
        dadInforme.Fill(dtInforme)

        ' Seeding walks each day from desde to hasta and adds two zero rows per day, labelled with
        ' hasta's year and the year before; 1 to 3 March 2024 gives 6 rows. fecha3 receives the
        ' current culture's short date string.
        Dim i As Date = desde
        Dim nuevaFila As DataRow
        Do While i <= hasta
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = 0
            nuevaFila("fecha3") = i.ToShortDateString
            nuevaFila("texto5") = hasta.Year.ToString
            dtInforme.Rows.Add(nuevaFila)

            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = 0
            nuevaFila("fecha3") = i.ToShortDateString
            nuevaFila("texto5") = hasta.AddYears(-1).Year.ToString
            dtInforme.Rows.Add(nuevaFila)

            i = i.AddDays(1)
        Loop
        'BD de migracion
        If HaMigrado Then
            Dim nombreBDMigracion As String = ObtenerNombreBDAnterior()
            If IO.File.Exists(Application.StartupPath & "\fotos\" & nombreBDMigracion) Then
                Dim cadenaConexion As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombreBDMigracion & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
                Dim conexionBDMigrada As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadenaConexion)
                If conexionBDMigrada.State = ConnectionState.Closed Then
                    conexionBDMigrada.Open()
                End If

                Dim bdAnterior As New ConexionNet(conexionBDMigrada)
                'FACTURA 
                sql = "Select sum(cabecera_factura.descuento) as totalVentas, fechaventa " &
                        "  from cabecera_factura " &
                            " where cabecera_Factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"

                reg = bdAnterior.ConsultaBD_DataTableReader(sql)
                Do While reg.Read()
                    nuevaFila = dtInforme.NewRow
                    nuevaFila("numerico2") = FormatNumber(reg("totalVentas"), numDecimales)
                    nuevaFila("fecha3") = reg("fechaventa")
                    nuevaFila("texto5") = hasta.Year.ToString
                    dtInforme.Rows.Add(nuevaFila)
                Loop
                reg.Close()

                'BOLETA
                If ChilePeru Then
                    sql = "Select sum(cabecera_boleta.descuento) as totalVentas, fechaventa " &
                        "  from cabecera_boleta " &
                            " where cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"

                    reg = bdAnterior.ConsultaBD_DataTableReader(sql)
                    Do While reg.Read()
                        nuevaFila = dtInforme.NewRow
                        nuevaFila("numerico2") = FormatNumber(reg("totalVentas"), numDecimales)
                        nuevaFila("fecha3") = reg("fechaventa")
                        nuevaFila("texto5") = hasta.Year.ToString
                        dtInforme.Rows.Add(nuevaFila)
                    Loop
                    reg.Close()
                End If
                conexionBDMigrada.Close()
            End If
        End If
        'FACTURA 
        sql = "Select sum(cabecera_factura.descuento) as totalVentas, fechaventa " &
                "  from cabecera_factura " &
                    " where cabecera_Factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(reg("totalVentas"), numDecimales)
            nuevaFila("fecha3") = reg("fechaventa")
            nuevaFila("texto5") = hasta.Year.ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        ' Same -99 detail-line sum as the monthly loader, taken per fechaventa and made positive
        ' with Math.Abs.
        sql = "Select sum(detalle_factura.precio) as totalVentas, fechaventa " &
              "  from cabecera_factura inner join detalle_factura on cabecera_factura.numero = detalle_factura.num_factura" &
                  " where cabecera_Factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and codigo=-99 group by fechaventa"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(Math.Abs(reg("totalVentas")), numDecimales)
            nuevaFila("fecha3") = reg("fechaventa")
            nuevaFila("texto5") = hasta.Year.ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        'BOLETA
        sql = "Select sum(cabecera_boleta.descuento) as totalVentas, fechaventa " &
                "  from cabecera_boleta " &
                    " where cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(reg("totalVentas"), numDecimales)
            nuevaFila("fecha3") = reg("fechaventa")
            nuevaFila("texto5") = hasta.Year.ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        sql = "Select sum(detalle_boleta.precio) as totalVentas, fechaventa " &
              "  from cabecera_boleta inner join detalle_boleta on cabecera_boleta.numero = detalle_boleta.num_factura" &
                  " where cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and codigo=-99 group by fechaventa"

        reg = bd.ConsultaBD_DataTableReader(sql)
        Do While reg.Read()
            nuevaFila = dtInforme.NewRow
            nuevaFila("numerico2") = FormatNumber(Math.Abs(reg("totalVentas")), numDecimales)
            nuevaFila("fecha3") = reg("fechaventa")
            nuevaFila("texto5") = hasta.Year.ToString
            dtInforme.Rows.Add(nuevaFila)
        Loop
        reg.Close()

        ' Same insert-then-stamp order as the monthly loader; only texto31 differs, with Dias
        ' instead of Meses.
        dadInforme.Update(dtInforme)

        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") &
                    "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) &
                    "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) &
                    "#,                     texto28= '" & desde.ToShortDateString &
                    "',                     texto29= '" & hasta.ToShortDateString & "'")

        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', " &
                               "texto31= '" & "Dias" & "', " &
                               "texto32= '" & "Importe" & "'")
    End Sub
#End Region
End Class
