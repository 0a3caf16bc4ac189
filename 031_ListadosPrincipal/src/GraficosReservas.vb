' Builds an hour-of-day reservations chart for a date range. MostrarReportReservas creates a fresh
' instance, copies the range, title and comparison flag into it, and runs CrearListadoReservas on
' a worker thread while the UI thread pumps messages behind a wait form. CrearListadoReservas
' empties the informes table, writes a zero row for each of the 24 hours plus one row per counted
' group from reservas, then stamps company name, dates and titles on every row. Once loading ends,
' a report form opens with an embedded chart chosen by formato and the comparison flag.
Imports System.Data.OleDb
Imports UtilidadesNet.RedimensionarNet
Imports UtilidadesNet.ColorearNet
Imports Listados_Principal.Principal

Public Class GraficosReservas
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim bd As UtilidadesNet.ConexionNet
    Dim bdInformes As UtilidadesNet.ConexionNet

    Dim migracion As Boolean
    Dim conexion As OleDbConnection
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As UtilidadesNet.ColorearNet
    Dim tamEspera As UtilidadesNet.RedimensionarNet
    Dim idiomaTrad As String

    Dim mCargarDatos As GraficosReservas
    Dim mThreadCarga As System.Threading.Thread


    Dim desde As Date
    Dim hasta As Date
    Dim anyo1, anyo2 As Integer
    Dim mes1, mes2 As Integer
    Dim dia1, dia2 As Integer
    Dim list_completo As Boolean
    Dim titulo As String
    Dim comparacion As Boolean = False

    Dim empleadoActual As Empleado

    Dim acumuladoX As String
    ''' <summary>
    ''' Used inside # date literals in the reservas queries; the constructor switches it to yyyyMMdd
    ''' for server connections.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"
    Dim bdAzure As Boolean = False

    Public Sub New(ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _idiomaTrad As String, ByVal _migracion As Boolean)
        bd = New UtilidadesNet.ConexionNet(con)
        bdInformes = New UtilidadesNet.ConexionNet(conexionInformes)


        migracion = _migracion
        conexion = con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = col
        tamEspera = tam
        idiomaTrad = _idiomaTrad


        ' Only the first opciones row is read; a NULL name or address becomes an empty string.
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        If rs.Read Then
            Emp_Nombre = IIf(IsDBNull(rs("nombre")), "", rs("nombre"))
            Emp_Dir = IIf(IsDBNull(rs("direccion")), "", rs("direccion"))

        End If
        ' A connection string containing "tcp:" or "server", in any case, selects the server query
        ' dialect and eight-digit yyyyMMdd dates.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or _
            LCase(bd._conexion.ConnectionString).Contains("server") Then bdAzure = True : formatoFecha = "yyyyMMdd"
    End Sub

    Public Sub MostrarReportReservas(ByVal _titulo As String, ByVal _desde As Date, ByVal _hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato As String, ByVal comparado As Boolean)

        ' The worker thread runs on this separate instance, so its fields are set here rather than
        ' on the current object.
        mCargarDatos = New GraficosReservas(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta

        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.comparacion = comparado

        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoReservas)
        mThreadCarga.Start()

        Dim cargando As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        cargando.Show()
        Dim continua As Boolean = True
        ' Polls the thread and calls DoEvents so the UI stays responsive; the wait form is closed
        ' on the pass where the thread is found finished, and the loop then exits.
        Do
            continua = mThreadCarga.IsAlive
            Application.DoEvents()
            If continua = False Then
                cargando.Cerrar()
            End If
        Loop While continua

        ' This second wait form is modal, so the chart form is only built after it is closed.
        cargando = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        cargando.ShowDialog()

        Dim form As New frmGraficoEstadisticas
        If comparado = False Then
            ' A formato other than BARRAS or PUNTOS leaves no report resource set.
            Select Case formato
                Case "BARRAS"
                    form.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarras.rdlc"
                Case "PUNTOS"
                    form.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntos.rdlc"
            End Select

        Else

            Select Case formato
                Case "BARRAS"
                    form.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasBarrasSeries.rdlc"
                Case "PUNTOS"
                    form.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXDiasPuntosSeries.rdlc"
            End Select
        End If
        form.Show()


    End Sub


    Private Sub CrearListadoReservas()


        Dim sqlAnual As String = ""

        Dim dr As DataTableReader
        ' Clearing first means the report only sees rows written by this run.
        bdInformes.GrabacionBD("Delete from informes")

        Dim data As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cmdBuilder As New OleDbCommandBuilder(da)
        ' Built from the Select so that da.Update can insert the rows added below.
        da.InsertCommand = cmdBuilder.GetInsertCommand(True)

        da.Fill(data)

        ' One zero row per hour makes all of 00:00 to 23:00 appear even when an hour has no
        ' reservations; hours with reservations get an extra row with the same texto4.
        For x As Integer = 0 To 23
            Dim Fila As DataRow = data.NewRow

            Fila("numerico2") = 0
            Dim fecha As New Date(1900, 1, 1, x, 0, 0)
            Fila("texto4") = Format(fecha, "HH:mm")
            Fila("texto5") = hasta.Year.ToString

            data.Rows.Add(Fila)
        Next


        ' Counts non-null telefono values per hour of the day across the whole range.
        sqlAnual = "Select count(telefono) as total, hour(hora) as horaVenta   from reservas " & _
        " where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by hour(hora)"

        If bdAzure Then
            ' Style 120 truncated to 13 characters gives "yyyy-mm-dd hh", so this dialect groups
            ' by date and hour, not by hour alone.
            sqlAnual = "Select count(telefono) as total, CONVERT(CHAR(13), hora, 120)  + ':00:00' as hora   from reservas " & _
            " where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# group by CONVERT(CHAR(13), hora, 120)"

        End If

        dr = bd.ConsultaBD_DataTableReader(sqlAnual)
        Do While dr.Read

            Dim Fila As DataRow = data.NewRow

            Fila("numerico2") = dr("total")
            If bdAzure Then
                Fila("texto4") = Format(CDate(dr("hora")), "HH:mm")

            Else
                ' Pads the hour to two digits: 7 gives "07" and "07:00", while 15 gives "015"
                ' trimmed to "15".
                Fila("texto4") = Right("0" & dr("horaVenta"), 2) & ":00"

            End If
            ' The year of the end date labels the series.
            Fila("texto5") = hasta.Year.ToString

            data.Rows.Add(Fila)

        Loop
        dr.Close()

        da.Update(data)
        ' Stamps every row with the company name, single quotes doubled, the dates as invariant
        ' MM/dd/yyyy literals, and local short date strings.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                                   "fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                                   "fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                                   "texto28= '" & desde.ToShortDateString & "', " & _
                                   "texto29= '" & hasta.ToShortDateString & "'")

        ' Sets the title and the axis labels on every row.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Horas', texto32= 'Reservas'")


    End Sub


End Class
