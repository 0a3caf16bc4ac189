' Builds withdrawal charts by filling the shared informes report table with summed withdrawal
' amounts, either per month or per day, and then opening a chart form with a matching embedded
' report layout. Each public Mostrar method creates a fresh instance that copies the wait-screen
' settings, sets the period and options on it, and runs the matching private builder on a
' background thread while the UI thread keeps a wait form responsive. Each builder empties
' informes and adds zero rows for every period, labelled with the year of hasta and the year
' before. It then appends totals from the pre-migration database, when a migration date is
' recorded and that file exists, and from the current database. Finally it saves the rows and
' stamps header fields on all of them.
Imports System.IO
Imports System.Globalization
Public Class GraficosRetiradas

    ''' <summary>
    ''' Filled from the first opciones row in the constructor and later written to texto35 on every
    ''' report row; it stays empty when the column is null or the table has no rows.
    ''' </summary>
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""

    ''' <summary>
    ''' bd reads the live withdrawal data, while bdInformes writes the informes table, which each
    ''' report run empties and refills.
    ''' </summary>
    Dim bd As New UtilidadesNet.ConexionNet(Principal.con)
    Dim bdInformes As New UtilidadesNet.ConexionNet(Principal.conexionInformes)
    Dim migracion As Boolean
    Dim conexion As OleDb.OleDbConnection
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As UtilidadesNet.ColorearNet
    Dim tamEspera As UtilidadesNet.RedimensionarNet
    Dim idiomaTrad As String

    ''' <summary>
    ''' The worker instance whose builder method runs on mThreadCarga; the public methods poll that
    ''' thread to know when the report data is ready.
    ''' </summary>
    Dim mCargarDatos As GraficosRetiradas
    Dim mThreadCarga As Threading.Thread

    Dim desde As DateTime
    Dim hasta As DateTime
    Dim anyo1 As Integer
    Dim anyo2 As Integer
    Dim mes1 As Integer
    Dim mes2 As Integer

    Dim list_completo As Boolean
    Dim titulo As String
    Dim comparacion As Boolean = False
    Dim empleadoActual As Empleado
    ''' <summary>
    ''' Used for the date literals placed between # marks in the withdrawal queries; the constructor
    ''' switches it to yyyyMMdd for server-style connection strings.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"

    Dim ChilePeru As Boolean = False

    ''' <summary>
    ''' Set only when relaciones_fijas holds a non-empty FechaMigracion; HaMigrado alone decides
    ''' whether the builders also read the older database.
    ''' </summary>
    Dim fechaMigracion As DateTime
    Dim HaMigrado As Boolean = False


    ''' <summary>
    ''' Reads the company name, the regional flag and the migration date through bd, so every new
    ''' instance, including the worker made by each public method, queries these afresh.
    ''' </summary>
    Public Sub New(_posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, _migracion As Boolean)
        migracion = _migracion
        conexion = Principal.con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = Principal.col
        tamEspera = Principal.tam
        idiomaTrad = _idiomaTrad
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        If rs.Read Then
            Emp_Nombre = IIf(IsDBNull(rs("nombre")) = True, "", rs("nombre"))
            Emp_Dir = IIf(IsDBNull(rs("direccion")) = True, "", rs("direccion"))
        End If
        ChilePeru = EsChilePeru()

        ' datoa must be text in dd/MM/yyyy form; any other non-empty shape makes ParseExact throw,
        ' and the constructor fails with it.
        rs = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If rs.Read Then
            If Not IsDBNull(rs("datoa")) Then
                If rs("datoa").ToString.Length > 0 Then
                    fechaMigracion = DateTime.ParseExact(rs("datoa"), "dd/MM/yyyy", DateTimeFormatInfo.InvariantInfo)
                    Me.HaMigrado = True
                End If
            End If
        End If
        rs.Close()

        ' A connection string containing "tcp:" or "server" in any letter case switches query
        ' dates to yyyyMMdd, so 15 March 2024 becomes 20240315 instead of 03/15/2024.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server") Then
            formatoFecha = "yyyyMMdd"
        End If
    End Sub

    ''' <summary>
    ''' Only the first ConfiguracionRegional row counts, compared without regard to case; any
    ''' runtime error jumps to Fallo and yields False.
    ''' </summary>
    Private Function EsChilePeru() As Boolean
        On Error GoTo Fallo
        Dim RetVal As Boolean
        Dim Chile_peru As Boolean = False
        Dim sql1 As String
        sql1 = "Select bandera,nombre from ConfiguracionRegional"
        Dim rs2 As DataTableReader = bd.ConsultaBD_DataTableReader(sql1)
        If rs2.Read Then
            If Not IsDBNull(rs2("nombre")) Then
                If UCase(rs2("nombre")) = "CHILE" Or UCase(rs2("nombre")) = "PERU" Then
                    Chile_peru = True
                End If
            End If
        End If
        RetVal = Chile_peru
        On Error GoTo 0
        Return RetVal
Fallo:
        Return False
    End Function


    ''' <summary>
    ''' Entry point for the monthly chart. The builder thread fills informes, and the chart form is
    ''' created only after that thread has ended, so the report reads finished data.
    ''' </summary>
    Public Sub MostrarReportRetiradasXMeses(_titulo As String, _desde As DateTime, _hasta As DateTime, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)


        mCargarDatos = New GraficosRetiradas(Me.posicionEspera, Me.tamañoEspera, Me.idiomaTrad, Me.migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadRetiradasXMeses)
        mThreadCarga.Start()
        Dim carga As New frmEspera(Principal.con, Me.posicionEspera, Me.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        carga.Show()

        Dim vivo As Boolean = True
        ' Busy polling: DoEvents keeps the wait form painting while the worker runs, and the form
        ' is closed on the pass that finds the thread finished.
        Do
            vivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If vivo = False Then
                carga.Cerrar()
            End If
        Loop While vivo

        ' A second wait form is shown modally, so the chart form below opens only after this one
        ' is dismissed.
        carga = New frmEspera(conexion, Me.posicionEspera, Me.tamañoEspera, Me.colorEspera, Me.tamEspera, Me.idiomaTrad)
        carga.ShowDialog()

        Dim graf As New frmGraficoEstadisticas

        ' With comparado set, the Series layouts are used so both year labels plot as separate
        ' series; a formato other than BARRAS or PUNTOS leaves the report resource unset.
        If comparado = False Then
            Select Case formato
                Case "BARRAS"
                    graf.ReportViewer1.LocalReport.ReportEmbeddedResource = _
                        "Listados_Principal.GraficoXNombreBarras.rdlc"
                Case "PUNTOS"
                    graf.ReportViewer1.LocalReport.ReportEmbeddedResource = _
                            "Listados_Principal.GraficoXNombrePuntos.rdlc"
            End Select
        Else
            Select Case formato
                Case "BARRAS"
                    graf.ReportViewer1.LocalReport.ReportEmbeddedResource = _
                        "Listados_Principal.GraficoXNombreBarrasSeries.rdlc"
                Case "PUNTOS"
                    graf.ReportViewer1.LocalReport.ReportEmbeddedResource = _
                            "Listados_Principal.GraficoXNombrePuntosSeries.rdlc"
            End Select
        End If


        graf.Show()
    End Sub


    ''' <summary>
    ''' Maps Principal.tipo_programa to the file name of the older database kept in the fotos
    ''' folder; an unlisted type falls through with cadena still empty.
    ''' </summary>
    Private Function ObtenerNombreBDAnterior() As String
        Dim retval As String = ""
        Dim cadena As String = ""

        Select Case Principal.tipo_programa
            Case "TPVHOSTELERIA"
                cadena = "hosteleria.mdb"
            Case "TPVFASTFOOD"
                cadena = "123Fastfood.mdb"
            Case "TPVCOPAS"
                cadena = "123copas.mdb"
            Case "SHOSTELERIA"
                cadena = "hosteleria.mdb"
            Case "SFASTFOOD"
                cadena = "hosteleria.mdb"
            Case "SCOPAS"
                cadena = "hosteleria.mdb"
        End Select
        retval = cadena

        Return retval
    End Function

    ''' <summary>
    ''' Adds one row per month number that has withdrawals between d1 and d2. The summed importe is
    ''' rounded to Principal.numDecimales, the month number is turned into a name through Principal,
    ''' and every row gets the year label passed in. For example, 120.456 with two decimals is
    ''' stored as 120.46 in month 3's row, labelled with its month name.
    ''' </summary>
    Private Sub AñadirRetiradasXMeses(bdOrigen As UtilidadesNet.ConexionNet, dtv As DataTable, d1 As DateTime, d2 As DateTime, anyo As String)
        Dim rs As DataTableReader = bdOrigen.ConsultaBD_DataTableReader("Select sum(importe) as totalVentas, month(fecha) as mesventa   from retiradas " & _
            " where fecha between #" & Format(d1, formatoFecha) & "# and #" & Format(d2, formatoFecha) & "# group by month(fecha)")
        While rs.Read
            Dim drv As DataRow = dtv.NewRow
            drv.Item("numerico2") = FormatNumber(FormatNumber(rs("totalVentas"), Principal.numDecimales), Principal.numDecimales)
            drv.Item("texto4") = Principal.ObtenerNombreMesXNumero(CInt(rs("mesventa")))
            drv.Item("texto5") = anyo
            dtv.Rows.Add(drv)
        End While
        rs.Close()
    End Sub

    Private Sub CrearListadRetiradasXMeses()

        ' Emptying informes first means the Fill only loads the table schema, so dtv starts with
        ' no rows but with every informes column.
        Dim dtv As New DataTable
        Dim dav As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim dcb As New OleDb.OleDbCommandBuilder(dav)
        Dim drv As DataRow
        bdInformes.GrabacionBD("Delete from informes")

        ' GetInsertCommand(True) builds the insert from column names; dav.Update later relies on
        ' it to write every row added to dtv.
        dav.InsertCommand = dcb.GetInsertCommand(True)
        dav.Fill(dtv)


        Dim aux As DateTime = New DateTime(desde.Year, desde.Month, 1)
        ' Zero rows for both years make every month in the range show up even when nothing was
        ' withdrawn. Stepping starts on the first day of desde's month, so 15 Jan to 10 Mar still
        ' gives Jan, Feb and Mar.
        While aux <= hasta
            drv = dtv.NewRow
            drv.Item("numerico2") = 0
            drv.Item("texto4") = Format(aux, "MMMM")
            drv.Item("texto5") = hasta.Year.ToString
            dtv.Rows.Add(drv)

            'AÑO-1

            drv = dtv.NewRow
            drv.Item("numerico2") = 0
            drv.Item("texto4") = Format(aux, "MMMM")
            drv.Item("texto5") = hasta.AddYears(-1).Year.ToString
            dtv.Rows.Add(drv)


            aux = aux.AddMonths(1)
        End While

        ' The older database is read only when a migration date exists and its file is present;
        ' otherwise only the current data is charted.
        If HaMigrado Then
            Dim BdAnterior = ObtenerNombreBDAnterior()


            Dim fic_bd As String
            If File.Exists(Application.StartupPath & "\fotos\" & BdAnterior) Then

                fic_bd = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & BdAnterior & ";Jet OLEDB:Database Password=<database-password>;"

                ' The connection is newly created, so it is always closed here; it is opened for
                ' the queries below and closed afterwards.
                Dim con As New OleDb.OleDbConnection(fic_bd)
                If con.State = ConnectionState.Closed Then
                    con.Open()
                End If

                Dim bdAnt As New UtilidadesNet.ConexionNet(con)

                ' Old-database totals become separate rows. A month that has data in both
                ' databases gets two rows, not one summed row.
                ' Grouping is by month number alone and every row is tagged with hasta's year.
                ' Dec 2023 to Jan 2024 therefore puts both months under 2024, and the same
                ' month from different years would merge.
                AñadirRetiradasXMeses(bdAnt, dtv, desde, hasta, hasta.Year.ToString)
                ' Comparison shifts both bounds back one year, so 1 Mar–31 May 2024 also reads 1
                ' Mar–31 May 2023, labelled 2023.
                If comparacion Then
                    AñadirRetiradasXMeses(bdAnt, dtv, desde.AddYears(-1), hasta.AddYears(-1), hasta.AddYears(-1).Year.ToString)
                End If
                con.Close()


            End If

        End If


        ' Current-database totals are appended after the old ones, so a month present in both ends
        ' up with two rows.
        AñadirRetiradasXMeses(bd, dtv, desde, hasta, hasta.Year.ToString)
        If comparacion Then
            AñadirRetiradasXMeses(bd, dtv, desde.AddYears(-1), hasta.AddYears(-1), hasta.AddYears(-1).Year.ToString)
        End If

        ' Writes the zero rows and the total rows in one pass; the two header updates that follow
        ' have no WHERE clause, so they stamp every row just saved.
        dav.Update(dtv)
        'finales


        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' texto31 and texto32 hold the axis captions, Meses for months and Importe for amount.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Meses', texto32= 'Importe'")

    End Sub

    ''' <summary>
    ''' Entry point for the daily chart; AddressOf picks the parameterless MostrarRetiradas
    ''' overload, since a thread start needs a method without arguments.
    ''' </summary>
    Public Sub MostrarRetiradas(_titulo As String, _desde As DateTime, _hasta As DateTime, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)

        mCargarDatos = New GraficosRetiradas(Me.posicionEspera, Me.tamañoEspera, Me.idiomaTrad, Me.migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.MostrarRetiradas)
        mThreadCarga.Start()
        Dim carga As New frmEspera(Principal.con, Me.posicionEspera, Me.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        carga.Show()

        Dim vivo As Boolean = True
        Do
            vivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If vivo = False Then
                carga.Cerrar()
            End If
        Loop While vivo

        carga = New frmEspera(conexion, Me.posicionEspera, Me.tamañoEspera, Me.colorEspera, Me.tamEspera, Me.idiomaTrad, True)
        carga.ShowDialog()

        Dim graf As New frmGraficoEstadisticas


        Select Case formato
            Case "BARRAS"
                graf.ReportViewer1.LocalReport.ReportEmbeddedResource = _
                    "Listados_Principal.GraficoXDiasBarras.rdlc"
            Case "PUNTOS"
                graf.ReportViewer1.LocalReport.ReportEmbeddedResource = _
                        "Listados_Principal.GraficoXDiasPuntos.rdlc"
        End Select
        graf.Show()
    End Sub


    Private Sub MostrarRetiradas()
        Dim sql As String = ""

        Dim rs As DataTableReader
        Dim dtv As New DataTable
        Dim dav As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim dcb As New OleDb.OleDbCommandBuilder(dav)
        Dim drv As DataRow
        bdInformes.GrabacionBD("Delete from informes")

        dav.InsertCommand = dcb.GetInsertCommand(True)
        dav.Fill(dtv)

        ' Steps one day at a time from desde itself, not from a month start: 1 Mar to 3 Mar gives
        ' three days, each with a row for hasta's year and one for the year before, so six zero
        ' rows.
        Dim aux As DateTime = Me.desde
        While aux <= Me.hasta
            drv = dtv.NewRow
            drv.Item("numerico2") = 0
            drv.Item("fecha3") = aux.ToShortDateString
            drv.Item("texto5") = Me.hasta.Year.ToString
            dtv.Rows.Add(drv)

            'AÑO-1

            drv = dtv.NewRow
            drv.Item("numerico2") = 0
            drv.Item("fecha3") = aux.ToShortDateString
            drv.Item("texto5") = Me.hasta.AddYears(-1).Year.ToString
            dtv.Rows.Add(drv)


            aux = aux.AddDays(1)
        End While

        If Me.HaMigrado Then
            Dim BdAnterior = ObtenerNombreBDAnterior()


            Dim fic_bd As String
            If File.Exists(Application.StartupPath & "\fotos\" & BdAnterior) Then

                fic_bd = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & BdAnterior & ";Jet OLEDB:Database Password=<database-password>;"

                Dim con As New OleDb.OleDbConnection(fic_bd)
                If con.State = ConnectionState.Closed Then
                    con.Open()
                End If

                Dim bdAnt As New UtilidadesNet.ConexionNet(con)

                ' Grouping by fecha gives one total per distinct stored date value, and every
                ' total is labelled with hasta's year; the daily builder runs no previous-year
                ' query, so the prior-year rows stay at zero.
                sql = "Select sum(importe) as totalVentas, fecha   from retiradas " & _
                " where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fecha"
                rs = bdAnt.ConsultaBD_DataTableReader(sql)
                While rs.Read
                    drv = dtv.NewRow
                    drv.Item("numerico2") = FormatNumber(rs("totalVentas"), Principal.numDecimales)
                    drv.Item("fecha3") = rs("fecha")
                    drv.Item("texto5") = Me.hasta.Year.ToString

                    dtv.Rows.Add(drv)
                End While
                rs.Close()
                con.Close()


            End If

        End If

        ' The same per-day query runs on the current database, and its rows are appended after any
        ' rows from the older one.
        sql = "Select sum(importe) as totalVentas, fecha   from retiradas " & _
            " where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by fecha"
        rs = bd.ConsultaBD_DataTableReader(sql)
        While rs.Read
            drv = dtv.NewRow
            drv.Item("numerico2") = FormatNumber(rs("totalVentas"), Principal.numDecimales)
            drv.Item("fecha3") = rs("fecha")
            drv.Item("texto5") = Me.hasta.Year.ToString

            dtv.Rows.Add(drv)
        End While
        rs.Close()

        dav.Update(dtv)
        'finales


        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     texto28= '" & desde.ToShortDateString & "',                     texto29= '" & hasta.ToShortDateString & "'")

        ' Same header stamping as the monthly report, but with Dias as the caption for the day
        ' axis.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Dias', texto32= 'Importe'")

    End Sub

End Class
