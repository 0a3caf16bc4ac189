' Builds the data behind a set of sales charts and then opens the chart form. Each public Mostrar
' method copies its range and options into a new GraficosCaja and runs one private Crear builder
' on a background Thread. Meanwhile the UI thread pumps messages behind a wait form, then shows
' frmGraficoEstadisticas with an embedded RDLC report. Every builder empties the informes table on
' the reports connection, adds zero seed rows and one row per grouped query result, inserts them
' through an OleDbDataAdapter, and stamps heading columns onto every row. Rows carry the amount in
' numerico2, the category label in texto4 (or fecha3 for days) and the series name in texto5. The
' constructor reads shared settings, and when a migration date is recorded some builders also read
' a legacy Access file from the fotos folder.
Imports System.Data.OleDb
Imports System.Threading
Imports UtilidadesNet

''' <summary>
''' Two instances take part in each chart: the caller instance runs a Mostrar method on the UI
''' thread, and a worker instance (mCargarDatos) holds the range fields read by its Crear method on
''' the background thread. Private fields of the worker can be set directly because both are the
''' same class.
''' </summary>
Public Class GraficosCaja
    ''' <summary>
    ''' Company name from the first opciones row, or empty when that column is NULL; every builder
    ''' writes it into texto35 of each report row.
    ''' </summary>
    Private Emp_Nombre As String = ""
    ''' <summary>
    ''' Company address from the same opciones row, or empty when NULL.
    ''' </summary>
    Private Emp_Dir As String = ""
    ''' <summary>
    ''' Main sales database; every Crear query reads from it except the branches that open the
    ''' legacy file.
    ''' </summary>
    Private bd As ConexionNet
    ''' <summary>
    ''' Reports database holding the informes table; each builder deletes all its rows and refills
    ''' it, so only the most recent chart's data is kept there.
    ''' </summary>
    Private bdInformes As ConexionNet
    ''' <summary>
    ''' Not read by the builders; it is only handed on to each worker instance that a Mostrar method
    ''' creates.
    ''' </summary>
    Private migracion As Boolean
    Private conexion As OleDbConnection
    ''' <summary>
    ''' Placement and size of the wait forms; they are passed, with colorEspera and tamEspera, to
    ''' the modal frmEspera that every Mostrar method opens after loading.
    ''' </summary>
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As ColorearNet
    Dim tamEspera As RedimensionarNet
    Private idiomaTrad As String
    ''' <summary>
    ''' Worker instance for the current chart. A new one is built on every Mostrar call, which
    ''' reruns the constructor's three settings queries before the builder starts.
    ''' </summary>
    Dim mCargarDatos As GraficosCaja
    ''' <summary>
    ''' Background thread running the worker's Crear method; the Mostrar methods poll its IsAlive
    ''' state to know when the data is ready.
    ''' </summary>
    Dim mThreadCarga As Thread
    ''' <summary>
    ''' Date range for the range-based builders, compared inclusively in the SQL between clauses and
    ''' stamped into fecha1, fecha2, texto28 and texto29.
    ''' </summary>
    Dim desde As DateTime
    Dim hasta As DateTime
    ''' <summary>
    ''' Years compared by CrearListadoComparacionAnual and CrearListadoComparacionMensual; texto5 is
    ''' built from them there.
    ''' </summary>
    Dim anyo1 As Integer
    Dim anyo2 As Integer
    ''' <summary>
    ''' Months (1 to 12) compared by CrearListadoComparacionMensual; a value outside that range
    ''' makes its DateTime constructor throw.
    ''' </summary>
    Dim mes1 As Integer
    Dim mes2 As Integer
    ''' <summary>
    ''' When True, builders also add rows from the anulaciones tables, limited to headers whose
    ''' numero is 0 or less or whose borrar flag is -1.
    ''' </summary>
    Dim listadoCompleto As Boolean
    Dim titulo As String
    ''' <summary>
    ''' When True, CrearListadoVentasXMeses also queries the same range shifted back one year and
    ''' labels those rows with the previous year.
    ''' </summary>
    Dim comparacion As Boolean = False
    Dim empleadoActual As Empleado
    ''' <summary>
    ''' Format for date literals inside the SQL: month/day/year by default, switched to yyyyMMdd by
    ''' the constructor when the main connection looks like a server connection.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"
    ''' <summary>
    ''' Set by the constructor from the main connection string; CrearListadoVentasXHoras uses it to
    ''' choose the CONVERT-based hour grouping and to read the hour column as a DateTime.
    ''' </summary>
    Dim bdAzure As Boolean = False
    ''' <summary>
    ''' True when the first ConfiguracionRegional row names Chile or Peru; gates the boleta queries
    ''' against the legacy file.
    ''' </summary>
    Dim ChilePeru As Boolean = False
    ''' <summary>
    ''' Parsed from the FechaMigracion setting when one is present.
    ''' </summary>
    Dim fechaMigracion As DateTime
    ''' <summary>
    ''' True only when relaciones_fijas has a non-empty FechaMigracion value; the hour, day and
    ''' month builders then also query the legacy Access file.
    ''' </summary>
    Dim HaMigrado As Boolean = False
    ''' <summary>
    ''' The wait-form values come from the arguments, while the two connections and the colour and
    ''' resize helpers come from con, conexionInformes, col and tam, which are defined outside this
    ''' class. The three queries that follow run on the calling thread, and on the UI thread for the
    ''' caller instance.
    ''' </summary>
    Public Sub New(ByVal _posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, _migracion As Boolean)
        bd = New ConexionNet(con)
        bdInformes = New ConexionNet(conexionInformes)
        migracion = _migracion
        conexion = con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = col
        tamEspera = tam
        idiomaTrad = _idiomaTrad


        ' Only the first opciones row is read; with no rows both company fields keep their empty
        ' defaults. modulofacturas is selected but not read.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        If dt.Read Then
            ' IIf evaluates both branches, which is harmless here because reading the item twice
            ' has no side effect; NULL becomes an empty string.
            Emp_Nombre = IIf(IsDBNull(dt.Item("nombre")), "", dt.Item("nombre"))
            Emp_Dir = IIf(IsDBNull(dt.Item("direccion")), "", dt.Item("direccion"))
        End If
        ' LCase makes the match case-insensitive, so a string containing Server= or a tcp: prefix
        ' switches the date format to yyyyMMdd. An Access string built from Provider and Data
        ' Source contains neither word unless its path happens to include one.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server") Then
            bdAzure = True
            formatoFecha = "yyyyMMdd"
        End If

        ' Runs after bd is set because EsChilePeru queries through it.
        ChilePeru = EsChilePeru()

        ' dt is reused for this query; only the first matching row is checked.
        dt = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If dt.Read Then
            If Not IsDBNull(dt.Item("datoa")) Then
                If dt.Item("datoa").ToString.Length > 0 Then
                    ' ParseExact needs exactly two-digit day, two-digit month and four-digit year
                    ' in that order, so 05/03 means the 5th of March. Any other shape throws
                    ' FormatException, which nothing here catches, so the Mostrar call that builds
                    ' the worker fails before its thread starts.
                    fechaMigracion = DateTime.ParseExact(dt.Item("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    HaMigrado = True
                End If
            End If
        End If
        ' Closes the reader left from the FechaMigracion query whether or not a row was found.
        dt.Close()

    End Sub
    ''' <summary>
    ''' Only the first ConfiguracionRegional row decides the result. UCase makes the comparison
    ''' case-insensitive, so Peru, PERU and peru all return True, while a NULL name returns False.
    ''' </summary>
    Private Function EsChilePeru() As Boolean
        ' Any runtime error, such as a missing table or column, jumps to Fallo and returns False
        ' instead of failing the constructor.
        On Error GoTo Fallo
        Dim existe As Boolean = False
        Dim consulta As String = "Select bandera,nombre from ConfiguracionRegional"

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then
            If Not IsDBNull(dt.Item("nombre")) Then
                If UCase(dt.Item("nombre")) = "CHILE" Or UCase(dt.Item("nombre")) = "PERU" Then
                    existe = True
                End If
            End If
        End If
        ' Clears the handler so the Return just after it gives the real result; Fallo is only
        ' reached through an error.
        On Error GoTo 0
        Return existe
Fallo:
        Return False
    End Function
    ''' <summary>
    ''' Day chart over desde to hasta. The data is loaded by CrearListadoVentasXDias, and comparado
    ''' picks the Series variants of the bar and point reports.
    ''' </summary>
    Public Sub MostrarReportXDias(_titulo As String, _desde As DateTime, _hasta As DateTime, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)
        ' Fresh worker so the background thread works on its own field values; its constructor
        ' repeats the settings reads.
        mCargarDatos = New GraficosCaja(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado
        ' The builder writes to informes on this new thread while the loop below keeps the UI
        ' responsive.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXDias)
        mThreadCarga.Start()

        'ESPERAMOS A QUE TERMINE LA CARGA EN ORIGEN
        Dim EsperaOrigen As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        EsperaOrigen.Show()

        Dim esperar As Boolean = True
        ' Busy-polls IsAlive and calls DoEvents so the non-modal wait form keeps painting and
        ' input is still processed. The loop ends once the builder thread has stopped, either by
        ' finishing or by dying from an exception.
        Do
            esperar = mThreadCarga.IsAlive()
            Application.DoEvents()

            ' On the pass that finds the thread finished, the wait form is closed just before the
            ' loop condition becomes False.
            If esperar = False Then
                EsperaOrigen.Cerrar()
            End If
        Loop While (esperar)
        ' Opened modally, so execution stops here until this form closes; the chart form below is
        ' created only afterwards.
        Dim pantallaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        pantallaEspera.ShowDialog()
        Dim pantallaGraf As New frmGraficoEstadisticas
        ' Any formato other than BARRAS or PUNTOS matches no Case, leaving ReportEmbeddedResource
        ' unset on the chart form.
        If comparado = False Then
            Select Case formato
                Case "BARRAS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasBarras.rdlc"
                Case "PUNTOS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasPuntos.rdlc"
            End Select
        Else
            Select Case formato
                Case "BARRAS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasBarrasSeries.rdlc"
                Case "PUNTOS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasPuntosSeries.rdlc"
            End Select
        End If
        ' Show is non-modal, so this method returns while the chart window stays open.
        pantallaGraf.Show()
    End Sub
    ''' <summary>
    ''' Hour-of-day chart over desde to hasta built by CrearListadoVentasXHoras. Without comparado
    ''' it uses the GraficoXNombre reports; with comparado it uses the same Series resources as the
    ''' day chart.
    ''' </summary>
    Public Sub MostrarReportXHoras(_titulo As String, _desde As DateTime, _hasta As DateTime, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)
        mCargarDatos = New GraficosCaja(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado
        ' Same worker-thread pattern as the day chart, pointed at the hour builder.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXHoras)
        mThreadCarga.Start()

        'ESPERAMOS A QUE TERMINE LA CARGA EN ORIGEN
        Dim EsperaOrigen As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        EsperaOrigen.Show()

        Dim esperar As Boolean = True
        Do
            esperar = mThreadCarga.IsAlive()
            Application.DoEvents()

            If esperar = False Then
                EsperaOrigen.Cerrar()
            End If
        Loop While (esperar)
        Dim pantallaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        pantallaEspera.ShowDialog()
        Dim pantallaGraf As New frmGraficoEstadisticas
        If comparado = False Then
            Select Case formato
                Case "BARRAS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarras.rdlc"
                Case "PUNTOS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntos.rdlc"
            End Select
        Else
            Select Case formato
                Case "BARRAS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasBarrasSeries.rdlc"
                Case "PUNTOS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasPuntosSeries.rdlc"
            End Select
        End If
        pantallaGraf.Show()
    End Sub
    ''' <summary>
    ''' Month chart built by CrearListadoVentasXMeses. comparado is copied into the worker's
    ''' comparacion, which adds previous-year rows and selects the Series reports.
    ''' </summary>
    Public Sub MostrarReportXMeses(_titulo As String, _desde As DateTime, _hasta As DateTime, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)
        mCargarDatos = New GraficosCaja(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado
        ' Same worker-thread pattern as the day chart, pointed at the month builder.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXMeses)
        mThreadCarga.Start()

        'ESPERAMOS A QUE TERMINE LA CARGA EN ORIGEN
        Dim EsperaOrigen As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        EsperaOrigen.Show()

        Dim esperar As Boolean = True
        Do
            esperar = mThreadCarga.IsAlive()
            Application.DoEvents()

            If esperar = False Then
                EsperaOrigen.Cerrar()
            End If
        Loop While (esperar)
        Dim pantallaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        pantallaEspera.ShowDialog()
        Dim pantallaGraf As New frmGraficoEstadisticas
        If comparado = False Then
            Select Case formato
                Case "BARRAS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarras.rdlc"
                Case "PUNTOS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntos.rdlc"
            End Select
        Else
            Select Case formato
                Case "BARRAS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarrasSeries.rdlc"
                Case "PUNTOS"
                    pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntosSeries.rdlc"
            End Select
        End If
        pantallaGraf.Show()
    End Sub
    ''' <summary>
    ''' Compares twelve months of two calendar years. Only the years, completeness flag and title
    ''' are copied to the worker, and comparacion is forced False because that builder always
    ''' produces both years itself.
    ''' </summary>
    Public Sub MostrarComparacionAnyos(_titulo As String, _anyo1 As Integer, _anyo2 As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)
        mCargarDatos = New GraficosCaja(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.anyo1 = _anyo1
        mCargarDatos.anyo2 = _anyo2
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = False
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoComparacionAnual)
        mThreadCarga.Start()

        'ESPERAMOS A QUE TERMINE LA CARGA EN ORIGEN
        Dim EsperaOrigen As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        EsperaOrigen.Show()

        Dim esperar As Boolean = True
        Do
            esperar = mThreadCarga.IsAlive()
            Application.DoEvents()

            If esperar = False Then
                EsperaOrigen.Cerrar()
            End If
        Loop While (esperar)
        Dim pantallaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        pantallaEspera.ShowDialog()
        Dim pantallaGraf As New frmGraficoEstadisticas
        ' These resources carry the Graficos prefix instead of Listados_Principal; a name that
        ' does not match an embedded resource only shows up when the report is rendered.
        Select Case formato
            Case "BARRAS"
                pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreBarrasSeriesSinFechas.rdlc"
            Case "PUNTOS"
                pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombrePuntosSeriesSinFechas.rdlc"
        End Select
        pantallaGraf.Show()
    End Sub
    ''' <summary>
    ''' Day-by-day comparison of two months given by year and month number. The worker gets both
    ''' year/month pairs, and comparacion is forced False.
    ''' </summary>
    Public Sub MostrarComparacionMeses(_titulo As String, _anyo1 As Integer, _anyo2 As Integer, _mes1 As Integer, _mes2 As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)
        mCargarDatos = New GraficosCaja(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.anyo1 = _anyo1
        mCargarDatos.mes1 = _mes1
        mCargarDatos.anyo2 = _anyo2
        mCargarDatos.mes2 = _mes2
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = False
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoComparacionMensual)
        mThreadCarga.Start()

        'ESPERAMOS A QUE TERMINE LA CARGA EN ORIGEN
        Dim EsperaOrigen As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        EsperaOrigen.Show()

        Dim esperar As Boolean = True
        Do
            esperar = mThreadCarga.IsAlive()
            Application.DoEvents()

            If esperar = False Then
                EsperaOrigen.Cerrar()
            End If
        Loop While (esperar)
        Dim pantallaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
        pantallaEspera.ShowDialog()
        Dim pantallaGraf As New frmGraficoEstadisticas
        Select Case formato
            Case "BARRAS"
                pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreBarrasSeriesSinFechas.rdlc"
            Case "PUNTOS"
                pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombrePuntosSeriesSinFechas.rdlc"
        End Select
        pantallaGraf.Show()
    End Sub
    ''' <summary>
    ''' Only the title reaches the worker, so there listadoCompleto stays False and anyo1 stays 0.
    ''' The anulaciones block is skipped, and every row's series value is 0.
    ''' </summary>
    Public Sub MostrarVentasXAnyos(_titulo As String, tiendasel As String)
        mCargarDatos = New GraficosCaja(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.titulo = _titulo
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXAnyos)
        mThreadCarga.Start()

        'ESPERAMOS A QUE TERMINE LA CARGA EN ORIGEN
        Dim EsperaOrigen As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        EsperaOrigen.Show()

        Dim esperar As Boolean = True
        Do
            esperar = mThreadCarga.IsAlive()
            Application.DoEvents()

            If esperar = False Then
                EsperaOrigen.Cerrar()
            End If
        Loop While (esperar)
        Dim pantallaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
        pantallaEspera.ShowDialog()
        Dim pantallaGraf As New frmGraficoEstadisticas
        ' One bar report without dates is always used; this method takes no format argument.
        pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreBarrasSinFechas.rdlc"
        pantallaGraf.Show()
    End Sub
    ''' <summary>
    ''' Top-customer chart over desde to hasta. Unlike the other Mostrar methods, no non-modal wait
    ''' form is shown; the loop only pumps messages until the builder ends.
    ''' </summary>
    Public Sub MostrarReportClientesMasVentas(_titulo As String, _desde As DateTime, _hasta As DateTime, List_Completo As Boolean, tiendaSel As String)
        mCargarDatos = New GraficosCaja(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearGraficoClientesMasVentas)
        mThreadCarga.Start()

        Dim esperar As Boolean = True
        Do
            esperar = mThreadCarga.IsAlive()
            Application.DoEvents()
        Loop While (esperar)
        Dim pantallaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        pantallaEspera.ShowDialog()
        Dim pantallaGraf As New frmGraficoEstadisticas
        pantallaGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreBarras.rdlc"
        pantallaGraf.Show()
    End Sub

    ''' <summary>
    ''' Builds the hour chart by combining up to three sources on the main database and, after
    ''' migration, the legacy file. Each source adds one row per hour that has sales, next to the
    ''' zero seed rows.
    ''' </summary>
    Private Sub CrearListadoVentasXHoras()
        Dim consulta As String = ""
        ' Emptying informes first means the Fill below returns only the column schema, so Update
        ' inserts just the rows added in this run.
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As DataTableReader

        Dim dtFinal As New DataTable
        ' The command builder derives an INSERT from Select * from informes, and
        ' GetInsertCommand(True) names its parameters after the columns. Only an insert command is
        ' needed because every row added here is new.
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtFinal)
        Dim fila As DataRow

        ' Adds one zero row per hour, 00:00 to 23:00, so every hour has a row even with no sales.
        ' Real totals are added as further rows with the same label, so an hour with sales has two
        ' rows: 0 and its total.
        For i As Integer = 0 To 23
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            ' The date part is arbitrary; only the hour is used, formatted as HH:mm.
            Dim HoraVenta As New DateTime(1900, 1, 1, i, 0, 0)
            fila.Item("texto4") = Format(HoraVenta, "HH:mm")
            ' Every row of this chart, seed or data, uses hasta's year as its series.
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        Next
        'si ha migrado
        If HaMigrado Then
            Dim bdLocal As ConexionNet = Nothing
            Dim conL As OleDb.OleDbConnection = Nothing
            ' Unknown program types give an empty name, so the path points at the fotos folder
            ' itself; File.Exists returns False for a directory and the legacy branch is skipped.
            Dim nombre As String = ObtenerNombreBDAnterior()
            If IO.File.Exists(Application.StartupPath & "\fotos\" & nombre) Then
                'consulta local
                Dim cadconexionL As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombre & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"
                ' Opens the legacy Access file through the ACE OLE DB provider; it is closed at
                ' the end of this branch once all local queries are done.
                conL = New OleDb.OleDbConnection(cadconexionL)
                If conL.State = ConnectionState.Closed Then conL.Open()
                bdLocal = New ConexionNet(conL)
                ' Access's hour() groups the invoice totals by hour of the hora column, returning
                ' numbers 0 to 23 as horaVenta.
                consulta = "Select sum(cabecera_factura.total) as totalVentas, hour(hora) as horaVenta   from cabecera_factura "
                consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by hour(hora)"
                ' In server mode, style 120 of CONVERT gives yyyy-mm-dd hh:mi:ss text. CHAR(13)
                ' keeps it up to the hour, and appending :00:00 turns it back into a full
                ' timestamp; this expression is used both to select and to group.
                If bdAzure Then
                    consulta = "Select sum(cabecera_factura.total) as totalVentas, CONVERT(CHAR(13), hora, 120)  + ':00:00' as hora   from cabecera_factura "
                    consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                                formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by CONVERT(CHAR(13), hora, 120)"
                End If
                dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                While dt.Read
                    fila = dtFinal.NewRow
                    ' FormatNumber rounds the total to numDecimales places as text (12.346 with 2
                    ' decimals gives 12.35); the numeric column converts it back when assigned.
                    fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)

                    ' Server mode reads the rebuilt timestamp, so a sale at 14:37 ends up labelled
                    ' 14:00, matching the seed row's label.
                    If bdAzure Then
                        fila.Item("texto4") = Format(CType(dt.Item("hora"), DateTime), "HH:mm")
                    Else
                        ' Pads the hour number to two digits: 9 becomes 09 and then 09:00, while
                        ' 14 gives 014, whose last two characters make 14:00.
                        fila.Item("texto4") = Right("0" & dt.Item("horaVenta"), 2) & ":00"

                    End If
                    fila.Item("texto5") = hasta.Year.ToString
                    dtFinal.Rows.Add(fila)
                    fila = Nothing
                End While
                dt.Close()
                ' Boleta totals from the legacy file are added only for Chile or Peru, in the same
                ' hour format.
                If ChilePeru Then
                    consulta = "Select sum(cabecera_boleta.total) as totalVentas, hour(hora) as horaVenta   from cabecera_boleta "
                    consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by hour(hora)"
                    If bdAzure Then
                        consulta = "Select sum(cabecera_boleta.total) as totalVentas, CONVERT(CHAR(13), hora, 120)  + ':00:00' as hora   from cabecera_boleta "
                        consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                                formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by CONVERT(CHAR(13), hora, 120)"
                    End If
                    dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                    While dt.Read
                        fila = dtFinal.NewRow
                        fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)

                        If bdAzure Then
                            fila.Item("texto4") = Format(CType(dt.Item("hora"), DateTime), "HH:mm")
                        Else
                            fila.Item("texto4") = Right("0" & dt.Item("horaVenta"), 2) & ":00"

                        End If
                        fila.Item("texto5") = hasta.Year.ToString
                        dtFinal.Rows.Add(fila)
                        fila = Nothing
                    End While
                    dt.Close()
                End If
                ' Closes the legacy connection opened above.
                conL.Close()
            End If

        End If

        'consulta TPV
        consulta = "Select sum(cabecera_factura.total) as totalVentas, hour(hora) as horaVenta   from cabecera_factura "
        ' The between clause includes both ends. Both literals are date-only strings produced by
        ' formatoFecha, so any time of day in desde or hasta does not reach the query.
        consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by hour(hora)"
        If bdAzure Then
            consulta = "Select sum(cabecera_factura.total) as totalVentas, CONVERT(CHAR(13), hora, 120)  + ':00:00' as hora   from cabecera_factura "
            consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by CONVERT(CHAR(13), hora, 120)"
        End If
        ' Invoice totals on the main database come in as additional rows per hour, alongside any
        ' legacy rows for the same hours.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)

            If bdAzure Then
                fila.Item("texto4") = Format(CType(dt.Item("hora"), DateTime), "HH:mm")
            Else
                fila.Item("texto4") = Right("0" & dt.Item("horaVenta"), 2) & ":00"

            End If
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        dt.Close()

        'consulta hosteleria
        consulta = "Select sum(cabecera_boleta.total) as totalVentas, hour(hora) as horaVenta   from cabecera_boleta "
        ' On the main database, boleta totals are queried whatever the region, unlike in the
        ' legacy branch.
        consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by hour(hora)"
        If bdAzure Then
            consulta = "Select sum(cabecera_boleta.total) as totalVentas, CONVERT(CHAR(13), hora, 120)  + ':00:00' as hora   from cabecera_boleta "
            consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by CONVERT(CHAR(13), hora, 120)"
        End If
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)

            If bdAzure Then
                fila.Item("texto4") = Format(CType(dt.Item("hora"), DateTime), "HH:mm")
            Else
                fila.Item("texto4") = Right("0" & dt.Item("horaVenta"), 2) & ":00"

            End If
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        dt.Close()

        'consulta abonos
        consulta = "Select sum(cabecera_abono.total) as totalVentas, hour(hora) as horaVenta   from cabecera_abono "
        ' Credit-note totals are added as positive amounts in this chart, under the same hour
        ' labels as sales.
        consulta = consulta & " where cabecera_abono.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by hour(hora)"
        If bdAzure Then
            consulta = "Select sum(cabecera_abono.total) as totalVentas, CONVERT(CHAR(13), hora, 120)  + ':00:00' as hora   from cabecera_abono "
            consulta = consulta & " where cabecera_abono.fechaventa between #" & Format(desde,
                             formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by CONVERT(CHAR(13), hora, 120)"
        End If
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)

            If bdAzure Then
                fila.Item("texto4") = Format(CType(dt.Item("hora"), DateTime), "HH:mm")
            Else
                fila.Item("texto4") = Right("0" & dt.Item("horaVenta"), 2) & ":00"

            End If

            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        dt.Close()


        ' Inserts the seed rows and all query rows in one pass through the generated INSERT
        ' command.
        da.Update(dtFinal)

        ' This UPDATE has no WHERE clause, so every row just inserted gets the same company name,
        ' dates and texts; it must run after Update or the new rows would not receive them. fecha1
        ' and fecha2 use invariant MM/dd/yyyy inside # delimiters, texto28 and texto29 take the
        ' current culture's short date, and Replace doubles single quotes so an apostrophe in the
        ' name stays inside the literal.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' Heading title and axis captions for every row: texto31 names the category axis and
        ' texto32 the value axis.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Horas', texto32= 'Importe'")
    End Sub
    ''' <summary>
    ''' Maps Principal.tipo_programa to the legacy database file name; four of the six listed values
    ''' share hosteleria.mdb. A value matching no Case returns an empty string, which makes the
    ''' callers' File.Exists check fail.
    ''' </summary>
    Private Function ObtenerNombreBDAnterior() As String
        Dim bdHosteleria As String = ""
        Select Case Principal.tipo_programa
            Case "TPVHOSTELERIA"
                bdHosteleria = "hosteleria.mdb"
            Case "TPVFASTFOOD"
                bdHosteleria = "123Fastfood.mdb"
            Case "TPVCOPAS"
                bdHosteleria = "123copas.mdb"
            Case "SHOSTELERIA"
                bdHosteleria = "hosteleria.mdb"
            Case "SFASTFOOD"
                bdHosteleria = "hosteleria.mdb"
            Case "SCOPAS"
                bdHosteleria = "hosteleria.mdb"
        End Select
        Return bdHosteleria
    End Function
    ''' <summary>
    ''' Builds the day chart. Seed rows cover every day of the range for two series, then sales,
    ''' boletas and credit notes are added per day, with the legacy file first when migrated.
    ''' </summary>
    Private Sub CrearListadoVentasXDias()
        Dim consulta As String = ""
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As DataTableReader


        Dim dtFinal As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtFinal)
        Dim fila As DataRow


        ' Adds two zero rows per day, one for hasta's year and one for the year before; a 3-day
        ' range gives 6 rows. i keeps desde's time of day, so a desde at 10:00 and a hasta at
        ' 00:00 on the same day give no rows, and desde after hasta gives none.
        Dim i As DateTime = desde
        While i <= hasta
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            ' Stores the current culture's short date text in fecha3; the column converts it back
            ' to a date.
            fila.Item("fecha3") = i.ToShortDateString
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            fila.Item("fecha3") = i.ToShortDateString
            fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing

            i = i.AddDays(1)
        End While

        'si ha migrado
        If HaMigrado Then
            Dim nombre As String = ObtenerNombreBDAnterior()
            If IO.File.Exists(Application.StartupPath & "\fotos\" & nombre) Then
                'consulta local
                Dim cadconexionL As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombre & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"
                Dim conL As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadconexionL)
                If conL.State = ConnectionState.Closed Then conL.Open()
                Dim bdLocal As ConexionNet = New ConexionNet(conL)
                ' Legacy day totals add up only precio, while the main-database invoice query
                ' below also applies recargo and descuento.
                consulta = "Select sum(detalle_factura.precio) as totalVentas, fechaventa   from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
                consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"
                dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                While dt.Read
                    fila = dtFinal.NewRow
                    fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
                    fila.Item("fecha3") = dt.Item("fechaventa")
                    fila.Item("texto5") = hasta.Year.ToString
                    dtFinal.Rows.Add(fila)
                    fila = Nothing
                End While
                dt.Close()
                If ChilePeru Then
                    consulta = "Select sum(detalle_boleta.precio) as totalVentas, fechaventa   from (detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) "
                    consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"
                    dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                    While dt.Read
                        fila = dtFinal.NewRow
                        fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
                        fila.Item("fecha3") = dt.Item("fechaventa")
                        fila.Item("texto5") = hasta.Year.ToString
                        dtFinal.Rows.Add(fila)
                        fila = Nothing
                    End While
                    dt.Close()
                End If
                ' Update inserts the rows added so far and then marks them unchanged, so the final
                ' Update only inserts rows added after this point instead of inserting these
                ' twice.
                da.Update(dtFinal)
                conL.Close()
            End If

        End If


        'consulta TPV
        consulta = "Select (sum(detalle_factura.precio) + sum(detalle_factura.recargo) - sum(detalle_factura.descuento)) as totalVentas, fechaventa, " &
            "cabecera_factura.impuestoincluido, sum(detalle_factura.impuesto) as impuesto   from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
        ' Grouping by day and by impuestoincluido means one day can return two rows, one for
        ' invoices with tax included and one for invoices without it.
        consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa, cabecera_factura.impuestoincluido"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            ' For invoices whose prices exclude tax, the tax sum is added to the total. A day with
            ' 100 net plus 21 tax excluded and 50 with tax included gives two rows: 121 and 50.
            If dt.Item("impuestoIncluido") = False Then
                fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas") + dt.Item("impuesto"), numDecimales)
            Else
                fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
            End If
            ' Each data row takes the raw fechaventa value, while the seed rows use short-date
            ' text; the column stores both as dates.
            fila.Item("fecha3") = dt.Item("fechaventa")
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        dt.Close()


        'consulta hosteleria
        consulta = "Select (sum(detalle_boleta.precio) + sum(detalle_boleta.recargo) - sum(detalle_boleta.descuento)) as totalVentas, fechaventa   from (detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) "
        ' Boletas on the main database use the same precio plus recargo minus descuento formula,
        ' without any tax adjustment.
        consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("fecha3") = dt.Item("fechaventa")
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        dt.Close()

        'consulta abonos
        consulta = "Select sum(detalle_abono.precio) as totalVentas, fechaventa   from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
        ' Credit notes are joined on num_abono and added as positive day totals in this chart.
        consulta = consulta & " where cabecera_abono.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fechaventa"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("fecha3") = dt.Item("fechaventa")
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        dt.Close()

        ' Inserts the remaining rows; when the migrated branch already called Update, only the
        ' main-database rows are inserted here.
        da.Update(dtFinal)

        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Dias', texto32= 'Importe'")
    End Sub

    ''' <summary>
    ''' Builds the month chart from invoices, optional anulaciones and boletas, and credit notes.
    ''' With comparacion, each source is also queried for the same range one year earlier and
    ''' labelled with the previous year.
    ''' </summary>
    Private Sub CrearListadoVentasXMeses()
        Dim consulta As String = ""
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As DataTableReader


        Dim dtFinal As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtFinal)
        Dim fila As DataRow

        ' This adds one pair of zero rows per month from desde to hasta. Stepping starts on the
        ' first day of desde's month, so a range from the 15th of one month to the 10th of the
        ' month two later still covers all three months.
        Dim i As DateTime = New DateTime(desde.Year, desde.Month, 1)
        While i <= hasta
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            ' Seed labels use the current culture's full month name, while data rows use
            ' ObtenerNombreMesXNumero, so seed and data rows share a label only when both give the
            ' same text.
            fila.Item("texto4") = Format(i, "MMMM")
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            fila.Item("texto4") = Format(i, "MMMM")


            ' The second seed row of each month belongs to the previous-year series, so that
            ' series has a row for every month whether or not comparacion is on.
            fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
            i = i.AddMonths(1)
        End While
        'si ha migrado
        If HaMigrado Then
            Dim nombre As String = ObtenerNombreBDAnterior()
            If IO.File.Exists(Application.StartupPath & "\fotos\" & nombre) Then
                'consulta local
                Dim cadconexionL As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombre & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"
                Dim conL As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadconexionL)
                If conL.State = ConnectionState.Closed Then conL.Open()
                Dim bdLocal As ConexionNet = New ConexionNet(conL)
                ' Grouping by month only, without the year, merges equal months of different
                ' years: a range that spans two Januaries returns a single January total.
                consulta = "Select sum(detalle_factura.precio) as totalVentas, month(fechaventa) as mesventa   from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
                consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by month(fechaventa)"
                dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                While dt.Read
                    fila = dtFinal.NewRow

                    fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)

                    fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                    fila.Item("texto5") = hasta.Year.ToString
                    dtFinal.Rows.Add(fila)
                    fila = Nothing
                End While
                ' The previous-year pass on the legacy file runs only when a comparison was
                ' requested.
                If comparacion = True Then
                    'comparacion año anterior
                    consulta = "Select sum(detalle_factura.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
                    ' AddYears shifts both ends back one year; a 29 February end becomes 28
                    ' February in a non-leap year.
                    consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde.AddYears(-1),
                             formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "# group by month(fechaventa)"
                    dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                    While dt.Read
                        fila = dtFinal.NewRow
                        fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                        fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                        fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
                        dtFinal.Rows.Add(fila)
                        fila = Nothing
                    End While

                End If

                ' In the legacy branch, anulaciones and boletas are both nested under
                ' listadoCompleto, so neither is read from the legacy file for a plain listing.
                If listadoCompleto Then


                    'anulaciones
                    consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, month(fechaventa)as mesventa   from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
                    ' Only anulaciones headers with numero 0 or less, or borrar equal to -1
                    ' (Access's True), are counted.
                    consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )  " &
                        " and cabecera_factura_anulaciones.fechaventa between #" &
                                Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by month(fechaventa)"
                    dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                    While dt.Read
                        fila = dtFinal.NewRow
                        fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                        fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                        fila.Item("texto5") = hasta.Year.ToString
                        dtFinal.Rows.Add(fila)
                        fila = Nothing
                    End While


                    If comparacion = True Then
                        'comparacion año anterior  anulaciones
                        consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
                        consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )   and cabecera_factura_anulaciones.fechaventa between #" & Format(desde.AddYears(-1),
                             formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "# group by month(fechaventa)"
                        dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                        While dt.Read
                            fila = dtFinal.NewRow
                            fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                            fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
                            dtFinal.Rows.Add(fila)
                            fila = Nothing
                        End While
                    End If

                    ' Legacy boletas are read only when both listadoCompleto and ChilePeru are
                    ' True.
                    If ChilePeru Then
                        'consulta boletas
                        consulta = "Select sum(detalle_boleta.precio) as totalVentas, month(fechaventa) as mesventa   from (detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) "
                        consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by month(fechaventa)"
                        dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                        While dt.Read
                            fila = dtFinal.NewRow
                            fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                            fila.Item("texto5") = hasta.Year.ToString
                            dtFinal.Rows.Add(fila)
                            fila = Nothing
                        End While

                        If comparacion = True Then
                            'comparacion año anterior boletas
                            consulta = "Select sum(detalle_boleta.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) "
                            consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde.AddYears(-1),
                             formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "# group by month(fechaventa)"
                            dt = bdLocal.ConsultaBD_DataTableReader(consulta)
                            While dt.Read
                                fila = dtFinal.NewRow
                                fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                                fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                                fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
                                dtFinal.Rows.Add(fila)
                                fila = Nothing
                            End While
                        End If

                    End If
                End If
                ' Closes the legacy connection after all local month queries.
                conL.Close()
            End If

        End If

        'consulta TPV
        consulta = "Select (sum(detalle_factura.precio) + sum(detalle_factura.recargo) - sum(detalle_factura.descuento)) as totalVentas, month(fechaventa) as mesventa , cabecera_factura.impuestoincluido, sum(detalle_factura.impuesto) as impuesto  from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
        ' Grouping by month and impuestoincluido can give two rows for one month, which the tax
        ' rule below handles separately.
        consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by month(fechaventa), cabecera_factura.impuestoincluido"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            'si impuesto incluido false, sumar impuesto

            If dt.Item("impuestoIncluido") = False Then
                fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas") + dt.Item("impuesto"), numDecimales), numDecimales)
            Else
                fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
            End If


            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        ' The previous-year invoice query sums precio plus recargo minus descuento per month. It
        ' neither adds impuesto nor splits by impuestoincluido, unlike the current-year query
        ' above.
        If comparacion = True Then
            'comparacion año anterior
            consulta = "Select (sum(detalle_factura.precio) + sum(detalle_factura.recargo) - sum(detalle_factura.descuento)) as totalVentas, month(fechaventa) as mesventa  from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
            consulta = consulta & " where cabecera_Factura.fechaventa between #" & Format(desde.AddYears(-1),
                             formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "# group by month(fechaventa)"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While

        End If

        ' On the main database, anulaciones depend only on listadoCompleto, and their
        ' previous-year pass also needs comparacion.
        If listadoCompleto Then

            'anulaciones
            consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, month(fechaventa)as mesventa   from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
            consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )  " &
                " and cabecera_factura_anulaciones.fechaventa between #" &
                        Format(desde,
                    formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by month(fechaventa)"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                fila.Item("texto5") = hasta.Year.ToString
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While

            If comparacion = True Then
                'comparacion año anterior
                consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
                consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )   and cabecera_factura_anulaciones.fechaventa between #" & Format(desde.AddYears(-1),
                             formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "# group by month(fechaventa)"
                dt = bd.ConsultaBD_DataTableReader(consulta)
                While dt.Read
                    fila = dtFinal.NewRow
                    fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                    fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                    fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
                    dtFinal.Rows.Add(fila)
                    fila = Nothing
                End While
            End If

        End If

        'consulta boletas
        consulta = "Select sum(detalle_boleta.precio) as totalVentas, month(fechaventa) as mesventa   from (detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) "
        ' Main-database boletas are added for every region and every listing type.
        consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by month(fechaventa)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        If comparacion = True Then
            'comparacion año anterior
            consulta = "Select sum(detalle_boleta.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) "
            consulta = consulta & " where cabecera_boleta.fechaventa between #" & Format(desde.AddYears(-1),
                             formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "# group by month(fechaventa)"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
                fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While
        End If


        'consulta abonos
        consulta = "Select sum(detalle_abono.precio) as totalVentas, month(fechaventa) as mesventa   from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
        ' Credit notes are added as positive monthly amounts, for the current year and, with
        ' comparacion, the previous one.
        consulta = consulta & " where cabecera_abono.fechaventa between #" & Format(desde,
                            formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by month(fechaventa)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)

            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        If comparacion Then
            'comparacion año anterior
            consulta = "Select sum(detalle_abono.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
            consulta = consulta & " where cabecera_abono.fechaventa between #" & Format(desde.AddYears(-1),
                             formatoFecha) & "# and #" & Format(hasta.AddYears(-1), formatoFecha) & "# group by month(fechaventa)"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)

                fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                fila.Item("texto5") = hasta.AddYears(-1).Year.ToString
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While
        End If
        ' Inserts all seed and data rows collected above.
        da.Update(dtFinal)

        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' Every row is captioned Meses for the category axis and Importe for the value axis.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Meses', texto32= 'Importe'")
    End Sub

    ''' <summary>
    ''' Builds a twelve-month comparison of two calendar years from invoices, optional anulaciones,
    ''' credit notes and card payments. The years are matched with year() rather than a date range,
    ''' and credit notes count negatively here.
    ''' </summary>
    Private Sub CrearListadoComparacionAnual()
        Dim consulta As String = ""
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As DataTableReader

        Dim dtFinal As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtFinal)
        Dim fila As DataRow
        ' Holds the loop counter for the month-name lookup.
        Dim meses As Integer = 1
        'obtenemos meses
        For i As Integer = 1 To 12
            ' Adds 24 zero rows, two per month (one per year), so both series show all twelve
            ' months.
            meses = i
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            fila.Item("texto4") = ObtenerNombreMesXNumero(meses)
            ' anyo1 is an Integer stored in the text column texto5, so the series name is the
            ' year's digits.
            fila.Item("texto5") = anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            fila.Item("texto4") = ObtenerNombreMesXNumero(meses)
            fila.Item("texto5") = anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
        Next


        'consulta año 1
        consulta = "Select sum(detalle_factura.precio) as totalVentas, month(fechaventa) as mesventa   from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
        ' Filters on year() of the invoice date, so the whole calendar year is read; desde and
        ' hasta play no part in this query.
        consulta = consulta & " where year(cabecera_Factura.fechaventa) = " & anyo1 & " group by month(fechaventa)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While

        'consulta año 2
        consulta = "Select sum(detalle_factura.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
        consulta = consulta & " where year(cabecera_Factura.fechaventa) = " & anyo2 & " group by month(fechaventa)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While

        ' Anulaciones for both years are added only when listadoCompleto is True, under the same
        ' criterion as in the other builders.
        If listadoCompleto Then
            'consulta año 1 anulaciones
            consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, month(fechaventa)as mesventa   from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
            consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )   and year(cabecera_factura_anulaciones.fechaventa) = " &
            anyo1 & " group by month(fechaventa)"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
                fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                fila.Item("texto5") = anyo1
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While
            'consulta año 2 anulaciones
            consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
            consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )   and year(cabecera_factura_anulaciones.fechaventa) = " & anyo2 & " group by month(fechaventa)"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
                fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
                fila.Item("texto5") = anyo2
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While

        End If

        'consulta año 1 abonos
        consulta = "Select sum(detalle_abono.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
        ' Credit-note totals are negated in this chart, so a month with 40 in credit notes
        ' contributes a row of -40.
        consulta = consulta & " where year(cabecera_abono.fechaventa) = " & anyo1 & " group by month(fechaventa)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            ' FormatNumber returns text, and multiplying by -1 converts it back to a number before
            ' the sign change.
            fila.Item("numerico2") = -1 * FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        'consulta año 2 abonos
        consulta = "Select sum(detalle_abono.precio) as totalVentas, month(fechaventa) as mesventa  from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
        consulta = consulta & " where year(cabecera_abono.fechaventa) = " & anyo2 & " group by month(fechaventa)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow

            fila.Item("numerico2") = -1 * FormatNumber(dt.Item("totalVentas"), numDecimales)

            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While

        'consulta año 1 pagos tarjeta
        consulta = "Select sum(importe) as valor,month(fecha) as mesventa  from detalle_pago  where year(fecha) = " & anyo1 & " group by month(fecha)"
        ' Totals from detalle_pago are grouped by the month of its own fecha column and added as
        ' positive rows under the same month labels.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("valor"), numDecimales)
            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        'consulta año 2 pagos tarjeta
        consulta = "Select sum(importe) as valor,month(fecha) as mesventa  from detalle_pago  where year(fecha) = " & anyo2 & " group by month(fecha)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("valor"), numDecimales)
            fila.Item("texto4") = ObtenerNombreMesXNumero(dt.Item("mesventa"))
            fila.Item("texto5") = anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While


        ' Inserts the seed rows and all monthly rows for both years.
        da.Update(dtFinal)

        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' The category caption is Meses because texto4 holds month names.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Meses', texto32= 'Importe'")
    End Sub
    ''' <summary>
    ''' Builds a day-by-day comparison of two months, each given by year and month. Seed rows cover
    ''' every calendar day of both months, and invoices, optional anulaciones, negated credit notes
    ''' and card payments are added per day.
    ''' </summary>
    Private Sub CrearListadoComparacionMensual()
        Dim consulta As String = ""
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As DataTableReader

        Dim dtFinal As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtFinal)
        Dim fila As DataRow
        ' Walks from the 1st while the month is unchanged, adding one zero row per day: February
        ' gives 28 or 29 rows and April gives 30. A mes1 outside 1 to 12 makes this constructor
        ' throw on the worker thread.
        Dim primeraVuelta As DateTime = New DateTime(anyo1, mes1, 1)
        While primeraVuelta.Month = mes1
            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            ' The label combines the day number and the month name, so rows from two different
            ' months never share a label, while rows of the same month and day do.
            fila.Item("texto4") = Format(primeraVuelta, "dd/MMMM")
            ' Series name is the month name, a slash and the year; choosing the same year and
            ' month twice makes both series share one name.
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " / " & anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
            primeraVuelta = primeraVuelta.AddDays(1)
        End While

        Dim segundaVuelta As DateTime = New DateTime(anyo2, mes2, 1)
        While segundaVuelta.Month = mes2

            fila = dtFinal.NewRow
            fila.Item("numerico2") = 0
            fila.Item("texto4") = Format(segundaVuelta, "dd/MMMM")
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes2) & " / " & anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
            segundaVuelta = segundaVuelta.AddDays(1)
        End While

        'consulta año 1
        consulta = "Select sum(detalle_factura.precio) as totalVentas, fechaventa   from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
        ' Rows are grouped by the whole fechaventa value, so each distinct stored value, including
        ' any time part, gives its own row.
        consulta = consulta & " where year(cabecera_Factura.fechaventa) = " & anyo1 & " and month(cabecera_Factura.fechaventa) = " & mes1 & " group by fechaventa"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
            ' VB's Format applied to the read date gives the same day/month-name label as the seed
            ' rows.
            fila.Item("texto4") = Format(dt.Item("fechaventa"), "dd/MMMM")
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " / " & anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While

        'consulta año 2
        consulta = "Select sum(detalle_factura.precio) as totalVentas, fechaventa   from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "
        consulta = consulta & " where year(cabecera_Factura.fechaventa) = " & anyo2 & " and month(cabecera_Factura.fechaventa) = " & mes2 & " group by fechaventa"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("texto4") = Format(dt.Item("fechaventa"), "dd/MMMM")
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes2) & " / " & anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        ' Adds anulaciones for both months only when listadoCompleto is True.
        If listadoCompleto Then

            'consulta año 1 anulaciones
            consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, fechaventa   from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
            consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )  " &
                " and year(cabecera_factura_anulaciones.fechaventa) = " & anyo1 & " and month(cabecera_factura_anulaciones.fechaventa) = " & mes1 & " group by fechaventa"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
                fila.Item("texto4") = Format(dt.Item("fechaventa"), "dd/MMMM")
                fila.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " / " & anyo1
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While
            'consulta año 2 anulaciones
            consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, fechaventa   from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
            consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )  " &
                " and year(cabecera_factura_anulaciones.fechaventa) = " & anyo2 & " and month(cabecera_factura_anulaciones.fechaventa) = " & mes2 & " group by fechaventa"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
                fila.Item("texto4") = Format(dt.Item("fechaventa"), "dd/MMMM")
                fila.Item("texto5") = ObtenerNombreMesXNumero(mes2) & " / " & anyo2
                dtFinal.Rows.Add(fila)
                fila = Nothing
            End While
        End If
        'consulta año 1 abonos
        consulta = "Select sum(detalle_abono.precio) as totalVentas, fechaventa   from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
        ' Credit notes for each day are negated, as in the yearly comparison.
        consulta = consulta & " where year(cabecera_abono.fechaventa) = " & anyo1 & " and month(cabecera_abono.fechaventa) = " & mes1 & " group by fechaventa"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = -1 * FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("texto4") = Format(dt.Item("fechaventa"), "dd/MMMM")
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " / " & anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        'consulta año 2 abonos
        consulta = "Select sum(detalle_abono.precio) as totalVentas, fechaventa   from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
        consulta = consulta & " where year(cabecera_abono.fechaventa) = " & anyo2 & " and month(cabecera_abono.fechaventa) = " & mes2 & " group by fechaventa"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = -1 * FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("texto4") = Format(dt.Item("fechaventa"), "dd/MMMM")
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes2) & " / " & anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While

        'consulta año 1 pagos tarjeta
        consulta = "Select sum(importe) as valor,fecha  from detalle_pago  where year(fecha) = " & anyo1 & " and month(fecha) = " & mes1 & " group by fecha"
        ' Card-payment amounts from detalle_pago are grouped by their fecha value and added as
        ' positive rows for that day.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("valor"), numDecimales)
            fila.Item("texto4") = Format(dt.Item("fecha"), "dd/MMMM")
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " / " & anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        'consulta año 2 pagos tarjeta
        consulta = "Select sum(importe) as valor,fecha  from detalle_pago  where year(fecha) = " & anyo2 & " and month(fecha) = " & mes2 & " group by fecha"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("valor"), numDecimales)
            fila.Item("texto4") = Format(dt.Item("fecha"), "dd/MMMM")
            fila.Item("texto5") = ObtenerNombreMesXNumero(mes2) & " / " & anyo2
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While


        ' Inserts all rows for both months.
        da.Update(dtFinal)

        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Meses', texto32= 'Importe'")
    End Sub

    ''' <summary>
    ''' Totals across every year found in the data, without a date filter. Invoices, optional
    ''' anulaciones, negated credit notes and card payments each add one row per year.
    ''' </summary>
    Private Sub CrearListadoVentasXAnyos()
        Dim consulta As String = ""
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As DataTableReader


        Dim dtFinal As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtFinal)
        Dim fila As DataRow


        'consulta
        consulta = "Select sum(detalle_factura.precio) as totalVentas, year(fechaventa) as anyoventa   from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) "

        ' With no WHERE clause, every invoice in the database is grouped by the year of its date.
        consulta = consulta & " group by year(fechaventa)"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(FormatNumber(dt.Item("totalVentas"), numDecimales), numDecimales)
            ' The year number becomes the category label.
            fila.Item("texto4") = dt.Item("anyoventa")
            ' Every row uses anyo1 as its series, so all years fall into one series.
            fila.Item("texto5") = anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        If listadoCompleto Then
            'anulaciones
            consulta = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, year(fechaventa) as anyoventa   from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) "
            ' Anulaciones are grouped by year with the same numero/borrar criterion as the other
            ' builders.
            consulta = consulta & " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) group by year(fechaventa)"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila = dtFinal.NewRow
                fila.Item("numerico2") = FormatNumber(dt.Item("totalVentas"), numDecimales)
                fila.Item("texto4") = dt.Item("anyoventa")
                fila.Item("texto5") = anyo1
                dtFinal.Rows.Add(fila)
                fila = Nothing

            End While
        End If


        'consulta vales
        consulta = "Select sum(detalle_abono.precio) as totalVentas, year(fechaventa) as anyoventa  from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) "
        consulta = consulta & " group by year(fechaventa)"
        ' Credit notes are subtracted by negating their yearly totals.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = -1 * FormatNumber(dt.Item("totalVentas"), numDecimales)
            fila.Item("texto4") = dt.Item("anyoventa")
            fila.Item("texto5") = anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While

        'consulta pagos tarjeta
        consulta = "Select sum(importe) as valor,year(fecha) as anyoventa  from detalle_pago  group by year(fecha)"
        ' Card payments are grouped by the year of fecha and added as positive amounts.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            fila = dtFinal.NewRow
            fila.Item("numerico2") = FormatNumber(dt.Item("valor"), numDecimales)

            fila.Item("texto4") = dt.Item("anyoventa")
            fila.Item("texto5") = anyo1
            dtFinal.Rows.Add(fila)
            fila = Nothing
        End While
        ' Inserts the yearly rows; no seed rows are created for this chart.
        da.Update(dtFinal)

        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' The caption stays Meses even though texto4 holds years here.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Meses', texto32= 'Importe'")
    End Sub
    ''' <summary>
    ''' Builds the top-customer chart from three separate top-20 lists: invoices, optional
    ''' anulaciones and negated credit notes. Each list adds its own rows, so one customer can
    ''' appear up to three times.
    ''' </summary>
    Private Sub CrearGraficoClientesMasVentas()
        Dim consulta As String = ""
        bdInformes.GrabacionBD("Delete from informes")
        Dim dt As DataTableReader

        Dim dtFinal As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtFinal)
        Dim fila As DataRow


        'consulta TPV (20 primeros)
        fila = dtFinal.NewRow
        ' Sums invoice prices per customer for known customers (cliente > 0) in the range and
        ' keeps the 20 largest. Grouping is on the concatenated name and surnames, so two
        ' customers with identical names are merged into one total.
        consulta = "SELECT  top 20 sum(detalle_factura.precio) as totalVentas, clientes.nombre & ' ' & clientes.apellidos as nomCliente " &
                " from (cabecera_Factura inner join detalle_factura on cabecera_factura.numero=detalle_factura.num_factura) " &
                "       inner join clientes on cabecera_factura.cliente = clientes.codigo" &
                " where cabecera_factura.cliente >0  " &
                "  and fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) &
                "# group by clientes.nombre & ' ' & clientes.apellidos order by sum(detalle_factura.precio) desc"
        dt = bd.ConsultaBD_DataTableReader(consulta)
        ' A blank row is prepared before each read, filled and added, then replaced with a new
        ' one, so the loop never adds the same DataRow twice.
        While dt.Read
            ' Amounts here are stored unrounded, and these invoice rows leave texto5 empty, while
            ' the other two lists set it to hasta's year.
            fila.Item("numerico2") = dt.Item("totalVentas")
            fila.Item("texto4") = dt.Item("nomCliente")
            dtFinal.Rows.Add(fila)
            fila = dtFinal.NewRow
        End While

        'ventas anulaciones 20 primeras
        If listadoCompleto Then

            ' Anulaciones have their own top 20, ranked separately from the invoice list above.
            consulta = "SELECT top 20 sum(detalle_Factura_anulaciones.precio) as totalVentas, clientes.nombre & ' ' & clientes.apellidos as nomCliente " &
                "  from (cabecera_factura_anulaciones inner join detalle_Factura_anulaciones on cabecera_factura_anulaciones.numero=detalle_Factura_anulaciones.num_factura) " &
                "       inner join clientes on cabecera_factura_anulaciones.cliente = clientes.codigo" &
                " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) " &
                "  and cabecera_factura_anulaciones.cliente >0  " &
                "  and fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) &
                "# group by clientes.nombre & ' ' & clientes.apellidos order by sum(detalle_Factura_anulaciones.precio) desc"
            dt = bd.ConsultaBD_DataTableReader(consulta)
            While dt.Read
                fila.Item("numerico2") = dt.Item("totalVentas")
                fila.Item("texto4") = dt.Item("nomCliente")
                fila.Item("texto5") = hasta.Year.ToString
                dtFinal.Rows.Add(fila)
                fila = dtFinal.NewRow
            End While
        End If
        'VALES
        consulta = "SELECT top 20 sum(detalle_abono.precio) as totalVentas, clientes.nombre & ' ' & clientes.apellidos as nomCliente " &
                "  from (cabecera_abono inner join detalle_abono on cabecera_abono.numero=detalle_abono.num_abono) " &
                "       inner join clientes on cabecera_abono.cliente = clientes.codigo" &
                " where cabecera_abono.cliente >0  " &
                "  and fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) &
                "# group by clientes.nombre & ' ' & clientes.apellidos order by sum(detalle_abono.precio) desc"
        ' Credit notes are also ranked by their own positive totals, so the 20 customers with the
        ' largest credit notes are kept.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            ' The unary minus stores each credit-note total as a negative amount.
            fila.Item("numerico2") = -dt.Item("totalVentas")
            fila.Item("texto4") = dt.Item("nomCliente")
            fila.Item("texto5") = hasta.Year.ToString
            dtFinal.Rows.Add(fila)
            fila = dtFinal.NewRow
        End While

        ' The last blank row from NewRow was never added to the table, so Update ignores it and
        ' inserts only the filled rows.
        da.Update(dtFinal)

        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' Category caption Clientes matches the customer names held in texto4.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Clientes', texto32= 'Importe'")
    End Sub

End Class
