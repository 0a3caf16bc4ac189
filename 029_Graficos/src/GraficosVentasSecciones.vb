' Collects section sales amounts for a chosen year, an optional month and an optional comparison
' year into a working table, then shows them as a chart report. The UI instance makes a worker
' copy of itself, stores the request values on it, and starts that copy's Graficas on a worker
' thread. While the worker runs, the UI instance keeps a waiting form alive by polling and pumping
' messages. It then shows a modal waiting form, followed by a chart form whose report resource
' depends on the format and the comparison year. Graficas builds each query as prefix, year,
' optional month fragment and suffix, reruns it for the comparison year by swapping the year
' digits, and tags each row with the year it was built for. Rows from an optional local database
' file come first, then rows from the main database, and all of them are inserted with one adapter
' Update before two closing statements record the period and the title.
Imports System.Drawing
Imports System.Globalization
Imports System.Threading

Imports Utilidades
Imports Utilidades.TratarString
Imports Reporting

''' <summary>
''' Builds section sales rows for one year, an optional month and an optional comparison year. One
''' instance shows the waiting and chart forms on the UI thread. A second instance, created per
''' request, runs the queries on a worker thread and writes the rows to the working table.
''' </summary>
Public Class GraficosVentasSecciones

    ''' <summary>
    ''' Read from field 11909 of the first row of settings query 11802, then written, with
    ''' apostrophes doubled, into the first statement sent after the Update. Stays empty when that
    ''' query returns no row or the field is DBNull.
    ''' </summary>
    Dim _Dir_Trabajo As String = ""
    ''' <summary>
    ''' Read the same way as _Dir_Trabajo, from field 11922 of that same settings row, and left
    ''' empty when the row is missing or the field is DBNull.
    ''' </summary>
    Dim _Dir_Fichero As String = ""
    ''' <summary>
    ''' Wraps the primary connection. The constructor's settings queries and every query in the main
    ''' block of Graficas go through it.
    ''' </summary>
    Dim _Conex As ConexionBD
    ''' <summary>
    ''' Wraps the secondary connection. Graficas sends the statement that runs before the Fill and
    ''' both closing statements through it, and the inserting adapter is built on
    ''' ReportQueries.SecondaryConnection as well.
    ''' </summary>
    Dim _Conex_hco As ConexionBD
    ''' <summary>
    ''' Stored and passed on only: MostrarReportXSecciones gives it to the constructor of each
    ''' worker copy, so the copy starts with the same value.
    ''' </summary>
    Dim _esMigracion As Boolean
    ''' <summary>
    ''' Taken from ReportQueries.PrimaryConnection, the same source _Conex is built from, and handed
    ''' as is to the modal waiting form shown after the worker finishes.
    ''' </summary>
    Dim _oledbConnectionLocal As OleDb.OleDbConnection
    ''' <summary>
    ''' Position and size, together with the field below, go to both waiting forms and to every
    ''' worker copy's constructor, so each copy holds the same values as the UI instance.
    ''' </summary>
    Dim _posicionEspera As System.Drawing.Point
    Dim _tamañoEspera As System.Drawing.Size
    ''' <summary>
    ''' The coloring helper and the resizing helper below are taken from ReportQueries at
    ''' construction and handed unchanged to both waiting forms.
    ''' </summary>
    Dim _Colorear As Colorear
    Dim _Redimensionar As Redimensionar
    ''' <summary>
    ''' Language value passed to both waiting forms and to each worker copy.
    ''' </summary>
    Dim _Idioma_trad As String

    ''' <summary>
    ''' Per-request copy that Graficas runs on. Each call to MostrarReportXSecciones replaces it.
    ''' </summary>
    Dim _ContinuarBucle As GraficosVentasSecciones
    ''' <summary>
    ''' Worker thread for the latest request. The UI loop polls its IsAlive, and each call to
    ''' MostrarReportXSecciones creates a new thread for the new copy.
    ''' </summary>
    Dim hilo1 As Thread

    ''' <summary>
    ''' The period start and the end below are computed only at the end of Graficas, from _ultimoAño
    ''' and _ultimo_mes, and go into the first closing statement.
    ''' </summary>
    Dim _fecha_desde As Date
    Dim _fecha_hasta As Date

    ''' <summary>
    ''' Set only on the worker copy. An _añoAnterior of 0 or less means no comparison series.
    ''' </summary>
    Dim _ultimoAño As Integer
    ''' <summary>
    ''' On the comparison runs its digits replace those of _ultimoAño in each query text, and each
    ''' comparison row carries this value in the year column.
    ''' </summary>
    Dim _añoAnterior As Integer
    ''' <summary>
    ''' 0 means the whole year; 1 to 12 limits every query to that month.
    ''' </summary>
    Dim _ultimo_mes As Integer
    Dim _mesAnterior As Integer

    ''' <summary>
    ''' When True, Graficas adds the extra query groups.
    ''' </summary>
    Dim _lista_completa As Boolean

    ''' <summary>
    ''' On the worker copy this holds the caller's title. Graficas appends a period suffix to it and
    ''' writes the result in the final statement.
    ''' </summary>
    Dim _titulo As String

    Dim _visDtoMayor1 As Boolean = False

    Dim _Empleado As Empleado
    Dim _fechaVentaPrimera As Date

    ' Opciones de visualización
    Dim _extendidoCentros As Boolean = False

    ''' <summary>
    ''' Takes its connections and UI helpers from ReportQueries, then reads the working directories
    ''' and the first sale date. Two parameters have the same names as fields, so those assignments
    ''' use Me.
    ''' </summary>
    Sub New(_posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, _migracion As Boolean)

        ' Each instance builds its own wrappers. The worker copy created per request therefore
        ' builds its own as well, and reruns the settings queries through its own _Conex.
        _Conex = New ConexionBD(ReportQueries.PrimaryConnection)
        _Conex_hco = New ConexionBD(ReportQueries.SecondaryConnection)

        _esMigracion = _migracion
        _oledbConnectionLocal = ReportQueries.PrimaryConnection
        ' Inside New the parameters hide the fields with the same names. Without Me, these two
        ' lines would assign each parameter to itself and leave both fields at their defaults.
        Me._posicionEspera = _posicionEspera
        Me._tamañoEspera = _tamañoEspera
        _Colorear = ReportQueries.Coloring
        _Redimensionar = ReportQueries.Resizer
        _Idioma_trad = _idiomaTrad

        Dim drBuscar As DataTableReader
        ' Settings query 11802 runs on the primary connection. Only its first row is read, and any
        ' further rows are ignored.
        drBuscar = _Conex.ConsultaBD_DataTableReader(StringTable.GetString(11802))

        If drBuscar.Read Then
            ' IIf evaluates both arguments, so the field is read even when it is DBNull. In that
            ' case the empty string is what gets stored.
            _Dir_Trabajo = IIf(IsDBNull(drBuscar(StringTable.GetString(11909))), "", drBuscar(StringTable.GetString(11909)))
            _Dir_Fichero = IIf(IsDBNull(drBuscar(StringTable.GetString(11922))), "", drBuscar(StringTable.GetString(11922)))
        End If

        ' The reader variable is reused for settings query 11941, and again only the first row
        ' counts. The Close at the end of New applies to this second reader.
        drBuscar = _Conex.ConsultaBD_DataTableReader(StringTable.GetString(11941))
        If drBuscar.Read Then
            ' IsDBNull returns a Boolean. Comparing it to 0 is true when it returns False, so this
            ' branch runs only for a non-null value.
            If IsDBNull(drBuscar(StringTable.GetString(12064))) = 0 Then
                ' Only values longer than 8 characters are parsed. Shorter values leave
                ' _fechaVentaPrimera at Date's default and _extendidoCentros False, which skips
                ' the local file block in Graficas. ParseExact throws if the text does not match
                ' format 12075 exactly.
                If drBuscar(StringTable.GetString(12064)).ToString.Length > 8 Then
                    ' A value longer than 8 characters that does not match format 12075 throws
                    ' here and leaves New before the flag and the Close below. Because
                    ' MostrarReportXSecciones constructs a fresh copy, that exception also reaches
                    ' it on the UI thread before any worker starts.
                    _fechaVentaPrimera = Date.ParseExact(drBuscar(StringTable.GetString(12064)), StringTable.GetString(12075), DateTimeFormatInfo.InvariantInfo)
                    ' Set only after ParseExact returns, so the flag is never True unless a date
                    ' was parsed.
                    _extendidoCentros = True
                End If
            End If
        End If
        drBuscar.Close()
    End Sub

    ''' <summary>
    ''' Blocks the caller until the worker thread ends and the modal waiting form closes, then opens
    ''' the chart. _anyo2 &gt; 0 selects the comparison report.
    ''' </summary>
    Public Sub MostrarReportXSecciones(ByVal _titulo As String, _anyo As Integer, _anyo2 As Integer, _mes As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)

        ' The worker gets a fresh instance. Its constructor reruns the settings queries, so
        ' _extendidoCentros and _Dir_Trabajo are read again. The fields set below are the only
        ' request values Graficas sees. _titulo starts fresh on each call, so the suffix added at
        ' 981 never piles up across runs.
        _ContinuarBucle = New GraficosVentasSecciones(_posicionEspera, _tamañoEspera, _Idioma_trad, _esMigracion)

        ' These fields are written before hilo1.Start, so the worker reads them exactly as set
        ' here.
        _ContinuarBucle._ultimoAño = _anyo
        _ContinuarBucle._añoAnterior = _anyo2
        ' A month of 0 reaches Graficas as the whole year. Every query then leaves out its month
        ' clause, and the closing period runs from 1 January to 31 December.
        _ContinuarBucle._ultimo_mes = _mes
        ' Decides whether the extra groups with month fragment 2994 run, in both the local file
        ' block and the main block.
        _ContinuarBucle._lista_completa = List_Completo

        ' Here _titulo is the parameter, which hides the field of the same name. Only the copy
        ' receives the title, and this instance's field is left untouched.
        _ContinuarBucle._titulo = _titulo

        ' Graficas runs on this thread against the copy only and does not touch this instance's
        ' fields.
        hilo1 = New Thread(AddressOf _ContinuarBucle.Graficas)

        ' Started before any form is created, so the queries are already running while the waiting
        ' form is built and shown.
        hilo1.Start()
        ' Shown without a modal wait, so the loop below keeps control of the UI thread.
        Dim frm2 As New frmEspera(ReportQueries.PrimaryConnection, _posicionEspera, _tamañoEspera, _Colorear, _Redimensionar, Me._Idioma_trad, True)
        ' The first waiting form receives ReportQueries.PrimaryConnection and a trailing True.
        ' Show returns at once, which leaves the loop below in control.
        frm2.Show()
        ' A Boolean compared with 0 in the tests below. False converts to 0, so "_tipo = 0" means
        ' the thread is no longer alive.
        Dim _tipo As Boolean = False
        ' Polls the thread and pumps messages with DoEvents so the waiting form keeps painting.
        ' DoEvents handles every pending message, so other UI events can run during the wait. The
        ' loop spins without sleeping until the thread ends.
        Do
            ' IsAlive is read once per pass and kept. The If inside the loop and the Until test
            ' then see the same value, so salir is called in exactly the pass that ends the loop.
            _tipo = hilo1.IsAlive
            Application.DoEvents()
            ' Runs once, in the pass that sees the thread has finished, right before the loop
            ' exits.
            If _tipo = 0 Then
                frm2.salir()
            End If
        Loop Until _tipo = 0

        ' A second waiting form is shown modally, so the chart form below opens only after this
        ' one closes.
        frm2 = New frmEspera(_oledbConnectionLocal, _posicionEspera, _tamañoEspera, _Colorear, _Redimensionar, Me._Idioma_trad)
        ' ShowDialog blocks until this second form closes. It is given _oledbConnectionLocal and
        ' is built without the trailing True that the first form received.
        frm2.ShowDialog()

        ' Created only after the modal form closes, by which time the worker has ended and its
        ' rows and closing statements have been written.
        Dim frm As New frmGrafico
        ' Four report resources: format 89 or any other value, each with a comparison variant
        ' picked by _anyo2 > 0. Graficas uses the same test to decide whether previous-year rows
        ' exist, so the two tests must stay in step.
        If formato = StringTable.GetString(89) Then
            ' For example, formato equal to string 89 with _anyo2 = 2023 selects resource 289, and
            ' with _anyo2 = 0 it selects 115.
            If _anyo2 > 0 Then
                frm.ReportViewer1.LocalReport.ReportEmbeddedResource = StringTable.GetString(289)
            Else
                frm.ReportViewer1.LocalReport.ReportEmbeddedResource = StringTable.GetString(115)
            End If

        ElseIf _anyo2 > 0 Then
            ' Any formato other than string 89 lands here. It gets resource 388 when a comparison
            ' year is given and 202 when none is.
            frm.ReportViewer1.LocalReport.ReportEmbeddedResource = StringTable.GetString(388)
        Else
            frm.ReportViewer1.LocalReport.ReportEmbeddedResource = StringTable.GetString(202)
        End If

        ' Show is modeless, so the method returns while the chart stays open, and frm is not kept
        ' in any field.
        frm.Show()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Gathers all rows in dtTabla, inserts them with one Update, then
    ''' writes two log statements. An exception here is not caught in this method, and on a worker
    ''' thread in .NET Framework an unhandled exception ends the process; the waiting loop never
    ''' sees it.
    ''' </summary>
    Private Sub Graficas()
        ' Holds the SQL text of the query about to run. Each group assigns it afresh from a
        ' prefix, and the comparison run edits that same text in place.
        Dim _Criterios As String = ""

        ' Runs before the Fill at 140, so dtTabla starts from whatever the table holds after this
        ' statement.
        _Conex_hco.GrabacionBD(StringTable.GetString(487))

        ' One reader variable serves every query in the method. Each new query replaces the
        ' previous reader.
        Dim drBuscar As DataTableReader
        ' Every row is collected here first. No row from this method reaches the table unless all
        ' queries before the Update have finished.
        Dim dtTabla As New DataTable()
        ' Select 532 runs on the secondary connection and gives dtTabla its columns. Columns 1760,
        ' 1802 and 1844, written below, must be among them, because assigning a column the table
        ' lacks throws.
        Dim daConsulta1 As New OleDb.OleDbDataAdapter(StringTable.GetString(532), ReportQueries.SecondaryConnection)

        ' The builder derives the insert from the adapter's select command, so select 532 has to
        ' read from a single table for GetInsertCommand to succeed.
        Dim oledbCommandBuilder1 As New OleDb.OleDbCommandBuilder(daConsulta1)
        ' GetInsertCommand(True) names parameters after the columns. The command follows the
        ' columns returned by the select in string 532, so that select and the table must agree.
        daConsulta1.InsertCommand = oledbCommandBuilder1.GetInsertCommand(True)
        ' Rows loaded here are Unchanged. The Update at 977 sends only rows added afterwards, so
        ' these are not inserted again.
        daConsulta1.Fill(dtTabla)
        Dim dtFila As DataRow = dtTabla.NewRow()

        ' Extra rows come from a local database file. This runs only when the constructor parsed a
        ' first sale date and the file exists under the startup path. Otherwise only the main
        ' database rows below are gathered.
        If _extendidoCentros Then
            ' The file name comes from string 577. The existence check and the connection string
            ' both join the startup path, folder fragment 592 and this name, so they refer to the
            ' same file.
            Dim nombre_cmp As String = StringTable.GetString(577)
            ' When the file is missing, the block is skipped without any message.
            If IO.File.Exists(Application.StartupPath & StringTable.GetString(592) & nombre_cmp) Then
                Dim xConsultaBD As ConexionBD
                Dim oledbConnection As OleDb.OleDbConnection
                ' Connection string is prefix + startup path + folder fragment + file name +
                ' suffix.
                Dim strConexBDLocal As String = StringTable.GetString(607) & Application.StartupPath & StringTable.GetString(592) & nombre_cmp & StringTable.GetString(700)

                ' A connection of its own, opened on the worker thread and closed after the last
                ' local query.
                oledbConnection = New OleDb.OleDbConnection(strConexBDLocal)
                ' A freshly created connection is always Closed, so this always opens it.
                If oledbConnection.State = ConnectionState.Closed Then oledbConnection.Open()

                ' The local queries go through the same ConexionBD helper type that _Conex uses
                ' for the main block.
                xConsultaBD = New ConexionBD(oledbConnection)

                ' Query text is prefix + year, then optionally a month fragment + month, then a
                ' suffix. A month of 0 leaves the month clause out, so the whole year is read. For
                ' year 2024, month 3: prefix & "2024" & fragment 11717 & "3" & suffix 12814.
                _Criterios = StringTable.GetString(12096) & _ultimoAño
                If _ultimo_mes > 0 Then
                    ' The month is appended as a plain integer, for example 3 rather than 03,
                    ' right after fragment 11717.
                    _Criterios &= StringTable.GetString(11717) & _ultimo_mes
                End If
                ' The suffix is always added, so the text ends the same way whether or not a month
                ' clause was inserted.
                _Criterios &= StringTable.GetString(12814)
                drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                ' Each result row becomes one table row: the amount goes to column 1760 and field
                ' 11909 goes to column 1802.
                Do While drBuscar.Read
                    ' A new row is made for each result, because a DataRow can belong to one table
                    ' only and adding the same row twice throws.
                    dtFila = dtTabla.NewRow()
                    ' FormatNumber rounds to ReportQueries.StoredNumber decimals and returns text,
                    ' using the worker thread's current culture. Negatives get a minus sign, not
                    ' parentheses, and grouping is off, so 1234.567 with two decimals gives
                    ' "1234.57". The column receives that string whatever its type.
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    ' Field 11909 is copied as read, with no formatting. Every query in this
                    ' method is read through the same two field names, 12944 and 11909, so each of
                    ' them must return both.
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    ' The year column gets the integer used to build the query, not a value read
                    ' from the result. This column is what separates current-year rows from
                    ' comparison rows in the chart.
                    dtFila(StringTable.GetString(1844)) = _ultimoAño
                    ' Rows.Add leaves the row in the Added state, and that is what makes the final
                    ' Update insert it.
                    dtTabla.Rows.Add(dtFila)
                Loop
                ' Previous-year rows use the same month as the current year, e.g. month 3 of 2024
                ' against month 3 of 2023. A comparison year of 0 or less skips these queries.
                If _añoAnterior > 0 Then
                    ' Replace swaps every occurrence of the year's digits anywhere in the SQL
                    ' text, not only the value appended at 155. With 2024 and 2023 the whole
                    ' string goes from "…2024…" to "…2023…", so any fixed fragment holding those
                    ' four digits changes too. A month value of 1 to 12 cannot match a four-digit
                    ' year, so the month filter stays as it was.
                    _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        ' The only difference from the current-year loop is this value, for
                        ' example 2023 when comparing 2024 with 2023.
                        dtFila(StringTable.GetString(1844)) = _añoAnterior
                        dtTabla.Rows.Add(dtFila)
                    Loop
                End If

                ' Second group: prefix 12967 and suffix 13685, with the same month fragment 11717.
                ' With month 0 the text is just the prefix, the year digits and the suffix.
                _Criterios = StringTable.GetString(12967) & _ultimoAño
                If _ultimo_mes > 0 Then
                    _Criterios &= StringTable.GetString(11717) & _ultimo_mes
                End If
                _Criterios &= StringTable.GetString(13685)
                drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _ultimoAño
                    dtTabla.Rows.Add(dtFila)
                Loop
                If _añoAnterior > 0 Then
                    ' _Criterios was rebuilt above for this group, so Replace works on this
                    ' group's own text and not on the text edited for the previous group.
                    _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _añoAnterior
                        dtTabla.Rows.Add(dtFila)
                    Loop
                End If

                ' Third group: prefix 13893 and suffix 14605, built the same way as the two before
                ' it.
                _Criterios = StringTable.GetString(13893) & _ultimoAño
                If _ultimo_mes > 0 Then
                    _Criterios &= StringTable.GetString(11717) & _ultimo_mes
                End If
                _Criterios &= StringTable.GetString(14605)
                drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _ultimoAño
                    dtTabla.Rows.Add(dtFila)
                Loop
                If _añoAnterior > 0 Then
                    _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _añoAnterior
                        dtTabla.Rows.Add(dtFila)
                    Loop
                End If

                ' The fourth query in each group runs only when SettingText5 equals string 14757.
                If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
                    ' Prefix 14764 and suffix 15530. When SettingText5 differs from string 14757,
                    ' both this query and its comparison run are skipped.
                    _Criterios = StringTable.GetString(14764) & _ultimoAño
                    If _ultimo_mes > 0 Then
                        _Criterios &= StringTable.GetString(11717) & _ultimo_mes
                    End If
                    _Criterios &= StringTable.GetString(15530)
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _ultimoAño
                        dtTabla.Rows.Add(dtFila)
                    Loop
                    If _añoAnterior > 0 Then
                        _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                        drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                        Do While drBuscar.Read
                            dtFila = dtTabla.NewRow()
                            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                            dtFila(StringTable.GetString(1844)) = _añoAnterior
                            dtTabla.Rows.Add(dtFila)
                        Loop
                    End If
                End If

                ' With List_Completo, three or four more groups are added. They use month fragment
                ' 2994 instead of 11717, and each prefix must keep the month fragment it is paired
                ' with here.
                If _lista_completa Then
                    ' First extra group: prefix 15670, month fragment 2994 and suffix 16742. For
                    ' 2024 and month 3 the text is 15670, "2024", 2994, "3", 16742 in that order.
                    _Criterios = StringTable.GetString(15670) & _ultimoAño
                    If _ultimo_mes > 0 Then
                        _Criterios &= StringTable.GetString(2994) & _ultimo_mes
                    End If
                    _Criterios &= StringTable.GetString(16742)
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _ultimoAño
                        dtTabla.Rows.Add(dtFila)
                    Loop
                    If _añoAnterior > 0 Then
                        _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                        drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                        Do While drBuscar.Read
                            dtFila = dtTabla.NewRow()
                            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                            dtFila(StringTable.GetString(1844)) = _añoAnterior
                            dtTabla.Rows.Add(dtFila)
                        Loop
                    End If

                    ' Second extra group: prefix 16896 and suffix 17968.
                    _Criterios = StringTable.GetString(16896) & _ultimoAño
                    If _ultimo_mes > 0 Then
                        _Criterios &= StringTable.GetString(2994) & _ultimo_mes
                    End If
                    _Criterios &= StringTable.GetString(17968)
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _ultimoAño
                        dtTabla.Rows.Add(dtFila)
                    Loop
                    If _añoAnterior > 0 Then
                        _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                        drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                        Do While drBuscar.Read
                            dtFila = dtTabla.NewRow()
                            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                            dtFila(StringTable.GetString(1844)) = _añoAnterior
                            dtTabla.Rows.Add(dtFila)
                        Loop
                    End If

                    ' Third extra group: prefix 18200 and suffix 19266.
                    _Criterios = StringTable.GetString(18200) & _ultimoAño
                    If _ultimo_mes > 0 Then
                        _Criterios &= StringTable.GetString(2994) & _ultimo_mes
                    End If
                    _Criterios &= StringTable.GetString(19266)
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _ultimoAño
                        dtTabla.Rows.Add(dtFila)
                    Loop
                    If _añoAnterior > 0 Then
                        _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                        drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                        Do While drBuscar.Read
                            dtFila = dtTabla.NewRow()
                            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                            dtFila(StringTable.GetString(1844)) = _añoAnterior
                            dtTabla.Rows.Add(dtFila)
                        Loop
                    End If

                    ' Nested inside the List_Completo test, so this fourth extra group needs both
                    ' List_Completo and SettingText5 equal to string 14757.
                    If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
                        _Criterios = StringTable.GetString(19442) & _ultimoAño
                        If _ultimo_mes > 0 Then
                            _Criterios &= StringTable.GetString(2994) & _ultimo_mes
                        End If
                        _Criterios &= StringTable.GetString(20562)
                        drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                        Do While drBuscar.Read
                            dtFila = dtTabla.NewRow()
                            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                            dtFila(StringTable.GetString(1844)) = _ultimoAño
                            dtTabla.Rows.Add(dtFila)
                        Loop
                        If _añoAnterior > 0 Then
                            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                            drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                            Do While drBuscar.Read
                                dtFila = dtTabla.NewRow()
                                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                                dtFila(StringTable.GetString(1844)) = _añoAnterior
                                dtTabla.Rows.Add(dtFila)
                            Loop
                        End If
                    End If
                End If

                ' These groups use month fragment 3981, and their amounts are stored negated.
                _Criterios = StringTable.GetString(20726) & _ultimoAño
                If _ultimo_mes > 0 Then
                    ' Fragment 3981 goes before the month for prefixes 20726, 21541, 22435 and
                    ' 23267, both here and in the main block.
                    _Criterios &= StringTable.GetString(3981) & _ultimo_mes
                End If
                _Criterios &= StringTable.GetString(21416)
                drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    ' Unary minus on the string from FormatNumber forces a numeric conversion, so
                    ' these rows store the negated amount. A source value of 150.5 with two stored
                    ' decimals becomes "150.50" and then -150.5. Grouping is off in the call, so
                    ' no thousands separator reaches that conversion.
                    dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _ultimoAño
                    dtTabla.Rows.Add(dtFila)
                Loop
                If _añoAnterior > 0 Then
                    _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        ' The comparison run negates as well, so both years' rows for these
                        ' categories hold negated amounts. A source value of -20 is therefore
                        ' stored as 20.
                        dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _añoAnterior
                        dtTabla.Rows.Add(dtFila)
                    Loop
                End If

                ' Second negated group: prefix 21541 and suffix 22231.
                _Criterios = StringTable.GetString(21541) & _ultimoAño
                If _ultimo_mes > 0 Then
                    _Criterios &= StringTable.GetString(3981) & _ultimo_mes
                End If
                _Criterios &= StringTable.GetString(22231)
                drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _ultimoAño
                    dtTabla.Rows.Add(dtFila)
                Loop
                If _añoAnterior > 0 Then
                    _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _añoAnterior
                        dtTabla.Rows.Add(dtFila)
                    Loop
                End If

                ' Third negated group: prefix 22435 and suffix 23119.
                _Criterios = StringTable.GetString(22435) & _ultimoAño
                If _ultimo_mes > 0 Then
                    _Criterios &= StringTable.GetString(3981) & _ultimo_mes
                End If
                _Criterios &= StringTable.GetString(23119)
                drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _ultimoAño
                    dtTabla.Rows.Add(dtFila)
                Loop
                If _añoAnterior > 0 Then
                    _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _añoAnterior
                        dtTabla.Rows.Add(dtFila)
                    Loop
                End If

                ' Fourth negated group: prefix 23267 and suffix 24005, behind the same
                ' SettingText5 test as the fourth group of every set.
                If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
                    _Criterios = StringTable.GetString(23267) & _ultimoAño
                    If _ultimo_mes > 0 Then
                        _Criterios &= StringTable.GetString(3981) & _ultimo_mes
                    End If
                    _Criterios &= StringTable.GetString(24005)
                    drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _ultimoAño
                        dtTabla.Rows.Add(dtFila)
                    Loop
                    If _añoAnterior > 0 Then
                        _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                        drBuscar = xConsultaBD.ConsultaBD_DataTableReader(_Criterios)
                        Do While drBuscar.Read
                            dtFila = dtTabla.NewRow()
                            dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                            dtFila(StringTable.GetString(1844)) = _añoAnterior
                            dtTabla.Rows.Add(dtFila)
                        Loop
                    End If
                End If
                ' Closing here ends the local part. From this point every query goes through
                ' _Conex.
                oledbConnection.Close()
            End If
        End If

        ' The main database queries always run, after any local file rows. Both sets land in the
        ' same table, and no column written here marks which source a row came from.
        _Criterios = StringTable.GetString(12096) & _ultimoAño
        ' Same prefix, month fragment and suffix as the first local group, so for the same year
        ' and month both databases receive identical query text.
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(11717) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(12814)
        ' The same text as the local query, now run through _Conex on the primary database.
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        ' With _ultimoAño 2024 and _añoAnterior 0, this group yields only 2024 rows. With 2023, a
        ' second set tagged 2023 follows directly after the 2024 rows.
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Second main group: prefix 12967 and suffix 13685, matching the second local group.
        _Criterios = StringTable.GetString(12967) & _ultimoAño
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(11717) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(13685)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Third main group: prefix 13893 and suffix 14605.
        _Criterios = StringTable.GetString(13893) & _ultimoAño
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(11717) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(14605)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Same SettingText5 gate as in the local file block.
        If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
            ' Fourth main group: prefix 14764 and suffix 15530, the same text as the fourth local
            ' group.
            _Criterios = StringTable.GetString(14764) & _ultimoAño
            If _ultimo_mes > 0 Then
                _Criterios &= StringTable.GetString(11717) & _ultimo_mes
            End If
            _Criterios &= StringTable.GetString(15530)
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _ultimoAño
                dtTabla.Rows.Add(dtFila)
            Loop
            If _añoAnterior > 0 Then
                _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _añoAnterior
                    dtTabla.Rows.Add(dtFila)
                Loop
            End If
        End If

        ' These three or four groups use month fragment 5920 and run in the main block only.
        _Criterios = StringTable.GetString(24141) & _ultimoAño
        ' Fragment 5920 goes before the month for prefixes 24141, 25021, 25979 and 26875, and none
        ' of these prefixes appears in the local file block.
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(5920) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(24887)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Second group of this set: prefix 25021 and suffix 25767.
        _Criterios = StringTable.GetString(25021) & _ultimoAño
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(5920) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(25767)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Third group of this set: prefix 25979 and suffix 26719.
        _Criterios = StringTable.GetString(25979) & _ultimoAño
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(5920) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(26719)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Fourth group of this set: prefix 26875 and suffix 27669, run only when SettingText5
        ' equals string 14757.
        If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
            _Criterios = StringTable.GetString(26875) & _ultimoAño
            If _ultimo_mes > 0 Then
                _Criterios &= StringTable.GetString(5920) & _ultimo_mes
            End If
            _Criterios &= StringTable.GetString(27669)
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _ultimoAño
                dtTabla.Rows.Add(dtFila)
            Loop
            If _añoAnterior > 0 Then
                _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _añoAnterior
                    dtTabla.Rows.Add(dtFila)
                Loop
            End If
        End If

        ' Same List_Completo groups and month fragment 2994 as in the local file block, read from
        ' the main database.
        If _lista_completa Then
            ' Prefix 15670 with fragment 2994 and suffix 16742 gives exactly the text of the first
            ' extra local group.
            _Criterios = StringTable.GetString(15670) & _ultimoAño
            If _ultimo_mes > 0 Then
                _Criterios &= StringTable.GetString(2994) & _ultimo_mes
            End If
            _Criterios &= StringTable.GetString(16742)
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _ultimoAño
                dtTabla.Rows.Add(dtFila)
            Loop
            If _añoAnterior > 0 Then
                _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _añoAnterior
                    dtTabla.Rows.Add(dtFila)
                Loop
            End If

            _Criterios = StringTable.GetString(16896) & _ultimoAño
            If _ultimo_mes > 0 Then
                _Criterios &= StringTable.GetString(2994) & _ultimo_mes
            End If
            _Criterios &= StringTable.GetString(17968)
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _ultimoAño
                dtTabla.Rows.Add(dtFila)
            Loop
            If _añoAnterior > 0 Then
                _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _añoAnterior
                    dtTabla.Rows.Add(dtFila)
                Loop
            End If

            _Criterios = StringTable.GetString(18200) & _ultimoAño
            If _ultimo_mes > 0 Then
                _Criterios &= StringTable.GetString(2994) & _ultimo_mes
            End If
            _Criterios &= StringTable.GetString(19266)
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _ultimoAño
                dtTabla.Rows.Add(dtFila)
            Loop
            If _añoAnterior > 0 Then
                _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _añoAnterior
                    dtTabla.Rows.Add(dtFila)
                Loop
            End If

            ' As in the local block, this fourth extra group needs both List_Completo and
            ' SettingText5 equal to string 14757.
            If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
                _Criterios = StringTable.GetString(19442) & _ultimoAño
                If _ultimo_mes > 0 Then
                    _Criterios &= StringTable.GetString(2994) & _ultimo_mes
                End If
                _Criterios &= StringTable.GetString(20562)
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _ultimoAño
                    dtTabla.Rows.Add(dtFila)
                Loop
                If _añoAnterior > 0 Then
                    _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                    drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                    Do While drBuscar.Read
                        dtFila = dtTabla.NewRow()
                        dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                        dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                        dtFila(StringTable.GetString(1844)) = _añoAnterior
                        dtTabla.Rows.Add(dtFila)
                    Loop
                End If
            End If
        End If

        ' Unlike the local file version at 361, the main block inserts fragment 27813 after the
        ' year and negates the amounts. The same three or four queries repeat from 875 with 27872
        ' and positive amounts, so each of these categories adds one negated set and one positive
        ' set. The year is still in the text, so the Replace at 787 finds it.
        _Criterios = StringTable.GetString(20726) & _ultimoAño & StringTable.GetString(27813)
        If _ultimo_mes > 0 Then
            ' Fragment 27813 sits between the year and the month fragment. For 2024 and month 3
            ' the text is 20726, "2024", 27813, 3981, "3", 21416.
            _Criterios &= StringTable.GetString(3981) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(21416)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            ' The amount is negated in this fragment-27813 set only. The fragment-27872 set
            ' further down stores the same categories with the sign the source gives.
            dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Second category of the 27813 set: prefix 21541 and suffix 22231.
        _Criterios = StringTable.GetString(21541) & _ultimoAño & StringTable.GetString(27813)
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(3981) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(22231)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Third category of the 27813 set: prefix 22435 and suffix 23119.
        _Criterios = StringTable.GetString(22435) & _ultimoAño & StringTable.GetString(27813)
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(3981) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(23119)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Negated set for the fourth category, gated by SettingText5 like the others.
        If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
            ' Fourth category of the 27813 set: prefix 23267 and suffix 24005.
            _Criterios = StringTable.GetString(23267) & _ultimoAño & StringTable.GetString(27813)
            If _ultimo_mes > 0 Then
                _Criterios &= StringTable.GetString(3981) & _ultimo_mes
            End If
            _Criterios &= StringTable.GetString(24005)
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _ultimoAño
                dtTabla.Rows.Add(dtFila)
            Loop
            If _añoAnterior > 0 Then
                _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = -FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _añoAnterior
                    dtTabla.Rows.Add(dtFila)
                Loop
            End If
        End If

        ' Same prefixes and suffixes as 773 but with fragment 27872, and the amounts are not
        ' negated.
        _Criterios = StringTable.GetString(20726) & _ultimoAño & StringTable.GetString(27872)
        ' For 2024 and month 3 the text is 20726, "2024", 27872, 3981, "3", 21416. Only the
        ' fragment after the year differs from the negated set above.
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(3981) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(21416)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            ' No minus sign here, so 150.5 with two stored decimals is stored as the text
            ' "150.50", and a negative source keeps its minus sign.
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Second category of the 27872 set: prefix 21541 and suffix 22231.
        _Criterios = StringTable.GetString(21541) & _ultimoAño & StringTable.GetString(27872)
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(3981) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(22231)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Third category of the 27872 set: prefix 22435 and suffix 23119.
        _Criterios = StringTable.GetString(22435) & _ultimoAño & StringTable.GetString(27872)
        If _ultimo_mes > 0 Then
            _Criterios &= StringTable.GetString(3981) & _ultimo_mes
        End If
        _Criterios &= StringTable.GetString(23119)
        drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
        Do While drBuscar.Read
            dtFila = dtTabla.NewRow()
            dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
            dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
            dtFila(StringTable.GetString(1844)) = _ultimoAño
            dtTabla.Rows.Add(dtFila)
        Loop
        If _añoAnterior > 0 Then
            _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _añoAnterior
                dtTabla.Rows.Add(dtFila)
            Loop
        End If

        ' Positive set for the fourth category, same SettingText5 gate.
        If ReportQueries.SettingText5 = StringTable.GetString(14757) Then
            ' Fourth category of the 27872 set: prefix 23267 and suffix 24005.
            _Criterios = StringTable.GetString(23267) & _ultimoAño & StringTable.GetString(27872)
            If _ultimo_mes > 0 Then
                _Criterios &= StringTable.GetString(3981) & _ultimo_mes
            End If
            _Criterios &= StringTable.GetString(24005)
            drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
            Do While drBuscar.Read
                dtFila = dtTabla.NewRow()
                dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                dtFila(StringTable.GetString(1844)) = _ultimoAño
                dtTabla.Rows.Add(dtFila)
            Loop
            If _añoAnterior > 0 Then
                _Criterios = _Criterios.Replace(CStr(_ultimoAño), CStr(_añoAnterior))
                drBuscar = _Conex.ConsultaBD_DataTableReader(_Criterios)
                Do While drBuscar.Read
                    dtFila = dtTabla.NewRow()
                    dtFila(StringTable.GetString(1760)) = FormatNumber(drBuscar(StringTable.GetString(12944)), ReportQueries.StoredNumber, TriState.UseDefault, TriState.False, TriState.False)
                    dtFila(StringTable.GetString(1802)) = drBuscar(StringTable.GetString(11909))
                    dtFila(StringTable.GetString(1844)) = _añoAnterior
                    dtTabla.Rows.Add(dtFila)
                Loop
            End If
        End If

        ' One Update inserts every row added since the Fill. If it fails, neither log statement
        ' below runs.
        daConsulta1.Update(dtTabla)

        ' Apostrophes in the working directory are doubled so the value stays inside its SQL
        ' string literal. Dates are written with ToShortDateString, so their layout follows the
        ' worker thread's current culture.
        If _ultimo_mes > 0 Then
            ' The month reaches New Date unchanged. A value above 12 throws
            ' ArgumentOutOfRangeException here, after the Update has already inserted the rows.
            _fecha_desde = New Date(_ultimoAño, _ultimo_mes, 1)
            ' Last day of the month: month 2 of 2024 starts on 1 February, adding one month gives
            ' 1 March, and subtracting one day gives 29 February.
            _fecha_hasta = _fecha_desde.AddMonths(1).AddDays(-1)
        Else
            ' With month 0 the period is the full calendar year, 1 January to 31 December of
            ' _ultimoAño.
            _fecha_desde = New Date(_ultimoAño, 1, 1)
            _fecha_hasta = New Date(_ultimoAño, 12, 31)
        End If
        ' Built as 6165, working directory, 6226, start date, 6291, end date, 6356. For 2024 and
        ' month 3 the dates are 1 March and 31 March 2024, each as short date text.
        _Conex_hco.GrabacionBD(StringTable.GetString(6165) & Replace(_Dir_Trabajo, "'", "''") & StringTable.GetString(6226) & _fecha_desde.ToShortDateString & StringTable.GetString(6291) & _fecha_hasta.ToShortDateString & StringTable.GetString(6356))

        ' The title gets month and year when a month was chosen, otherwise only the year.
        If _ultimo_mes > 0 Then
            ' For month 3 of 2024 this appends string 11624, FormatMonthName(3), string 6425 and
            ' 2024.
            _titulo &= StringTable.GetString(11624) & ReportQueries.FormatMonthName(_ultimo_mes) & StringTable.GetString(6425) & _ultimoAño
        Else
            ' With month 0 only string 11624 and the year are appended. The suffix goes on the
            ' copy's own title, which MostrarReportXSecciones set fresh, and the result is written
            ' by the final statement below.
            _titulo &= StringTable.GetString(11624) & _ultimoAño
        End If

        ' Apostrophes in the title are doubled for the same reason as at 979.
        _Conex_hco.GrabacionBD(StringTable.GetString(6359) & Replace(_titulo, "'", "''") & StringTable.GetString(27931))
    End Sub
End Class
