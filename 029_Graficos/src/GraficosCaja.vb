' Builds chart reports for a date range, a month range, or a pair of years or months, and opens
' them in a frmGrafico window. Each public Mostrar method creates a fresh GraficosCaja and copies
' its arguments into that instance's fields. It then starts a background thread on one of that
' instance's methods, so the worker reads its own period, title and flags. Meanwhile the calling
' thread shows a frmEspera, pumps messages, closes the form once the thread ends, and then shows a
' second frmEspera modally. Finally it picks an embedded report resource from the format string
' and, for day and month reports, the comparison flag.
Partial Public Class GraficosCaja

    ''' <summary>
    ''' Store name and address from the constructor's first query. They stay empty when that query
    ''' returns no row or the column is DBNull.
    ''' </summary>
    Private NombreTienda As String = ""
    Private DireccionTienda As String = ""

    ''' <summary>
    ''' The primary-connection wrapper runs every constructor query. The secondary wrapper is only
    ''' built here.
    ''' </summary>
    Private QueryConnection As Utilidades.ConexionBD
    Private WriteConnection As Utilidades.ConexionBD

    Private EsMigracion As Boolean
    Private Conexion As OleDb.OleDbConnection

    Private PosicionEspera As Drawing.Point
    Private TamanoEspera As Drawing.Size
    Private ColorSettings As Utilidades.Colorear
    Private RedimensionadorEspera As Utilidades.Redimensionar
    Private IdiomaTraduccion As String
    ''' <summary>
    ''' A fresh instance is created on each Mostrar call, and the worker thread runs on it rather
    ''' than on Me. Only fields assigned before the thread starts reach the worker.
    ''' </summary>
    Private ReporteActual As GraficosCaja
    Private HiloReporte As Threading.Thread
    ''' <summary>
    ''' These period and option fields are written by the Mostrar methods on ReporteActual before
    ''' the thread starts. Day and month reports use the dates, and the comparison reports use the
    ''' years and months.
    ''' </summary>
    Private StartDate As Date
    Private EndDate As Date
    Private Anyo1 As Integer
    Private Anyo2 As Integer
    Private Mes1 As Integer
    Private Mes2 As Integer
    Private FullList As Boolean
    Private Titulo As String
    ''' <summary>
    ''' These defaults come from the number and string tables. The constructor may replace
    ''' DateFormat, UsaOleDb and IncludeImportedRows, and the Mostrar methods overwrite Comparado.
    ''' </summary>
    Private Comparado As Boolean = CBool(Reporting.NumberTable.Value(18264))
    Private EmpleadoActual As Empleado
    Private DateFormat As String = Reporting.StringTable.Text(71358)
    Private UsaOleDb As Boolean = CBool(Reporting.NumberTable.Value(18268))
    ''' <summary>
    ''' This keeps the default Date value unless the constructor parses a value from the second
    ''' query.
    ''' </summary>
    Private FechaUltimaActualizacion As Date
    Private IncludeImportedRows As Boolean = CBool(Reporting.NumberTable.Value(18272))
    Private ValorConfiguracion As Integer = Reporting.NumberTable.Value(18276)
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="_idiomaTrad">IdiomaTraducir String, para un Label que está en el Form frmEspera, parámetro obligatorio</param>
    Public Sub New(_posicionEspera As Drawing.Point, _tamañoEspera As Drawing.Size, _idiomaTrad As String, _migracion As Boolean)

        ' Both wrappers are rebuilt for every instance, including the per-report instance each
        ' Mostrar method creates, so each report reruns these queries.
        QueryConnection = New Utilidades.ConexionBD(Reporting.ReportQueries.PrimaryConnection)
        WriteConnection = New Utilidades.ConexionBD(Reporting.ReportQueries.SecondaryConnection)

        EsMigracion = _migracion
        Conexion = Reporting.ReportQueries.PrimaryConnection
        PosicionEspera = _posicionEspera
        TamanoEspera = _tamañoEspera
        ColorSettings = Reporting.ReportQueries.Coloring
        RedimensionadorEspera = Reporting.ReportQueries.Resizer
        IdiomaTraduccion = _idiomaTrad

        Dim dr As Data.DataTableReader
        ' Only the first row of this result is read.
        dr = QueryConnection.ConsultaBD_DataTableReader(Reporting.StringTable.Text(11802))
        If dr.Read Then
            ' IIf returns Object, so the chosen value is converted to String on assignment. A
            ' DBNull column gives the empty string.
            NombreTienda = IIf(IsDBNull(dr.Item(Reporting.StringTable.Text(11909))), "", dr.Item(Reporting.StringTable.Text(11909)))
            DireccionTienda = IIf(IsDBNull(dr.Item(Reporting.StringTable.Text(11922))), "", dr.Item(Reporting.StringTable.Text(11922)))
        End If

        ' The connection string is lowered before matching, so the check ignores case. If either
        ' substring is found, the OleDb flag and the date format switch to alternate configured
        ' values.
        If LCase(QueryConnection._conexion.ConnectionString).Contains(Reporting.StringTable.Text(35592)) Or LCase(QueryConnection._conexion.ConnectionString).Contains(Reporting.StringTable.Text(35601)) Then
            UsaOleDb = CBool(Reporting.NumberTable.Value(18280))
            DateFormat = Reporting.StringTable.Text(71379)
        End If

        dr = QueryConnection.ConsultaBD_DataTableReader(Reporting.StringTable.Text(11941))
        If dr.Read Then
            ' The DBNull test is compared against a configured boolean. The value must also be
            ' longer than a configured length before it is parsed.
            If IsDBNull(dr.Item(Reporting.StringTable.Text(12064))) = CBool(Reporting.NumberTable.Value(18284)) Then
                If dr.Item(Reporting.StringTable.Text(12064)).ToString.Length > Reporting.NumberTable.Value(18288) Then
                    ' ParseExact uses the invariant culture and one fixed pattern, so text that
                    ' does not match raises a FormatException out of the constructor.
                    ' IncludeImportedRows changes only after a successful parse.
                    FechaUltimaActualizacion = Date.ParseExact(dr.Item(Reporting.StringTable.Text(12064)), Reporting.StringTable.Text(12075), System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    IncludeImportedRows = CBool(Reporting.NumberTable.Value(18292))
                End If
            End If
        End If
        dr.Close()

    End Sub
    ''' <summary>
    ''' Funcion que lanzara el Report XDias.
    ''' </summary>
    Public Sub MostrarReportXDias(_titulo As String, _desde As Date, _hasta As Date, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)

        ' The new instance gets the same waiting-form position, size, language and migration flag.
        ' Its constructor repeats the store and last-update queries.
        ReporteActual = New GraficosCaja(PosicionEspera, TamanoEspera, IdiomaTraduccion, EsMigracion)
        ReporteActual.StartDate = _desde
        ReporteActual.EndDate = _hasta
        ReporteActual.FullList = List_Completo
        ReporteActual.Titulo = _titulo
        ' comparado is stored for the worker and also used below, on this thread, to pick the
        ' report resource.
        ReporteActual.Comparado = comparado

        ' The thread entry point is bound to ReporteActual, so the worker reads the fields just
        ' set.
        HiloReporte = New Threading.Thread(AddressOf ReporteActual.GenerateChartData)

        HiloReporte.Start()

        ' Show is non-modal, so the polling loop below keeps running while the form is open.
        Dim frm As New frmEspera(Reporting.ReportQueries.PrimaryConnection, PosicionEspera, TamanoEspera, Reporting.ReportQueries.Coloring, Reporting.ReportQueries.Resizer, Reporting.ReportQueries.SettingText3, CBool(Reporting.NumberTable.Value(14504)))
        frm.Show()
        Dim vivo As Boolean = CBool(Reporting.NumberTable.Value(14508))
        ' IsAlive is polled in a tight loop, and DoEvents keeps the waiting form painting. When
        ' vivo matches the configured flag, salir closes the form. The loop exits the first time
        ' IsAlive reports False.
        Do
            vivo = HiloReporte.IsAlive
            Application.DoEvents()
            If vivo = CBool(Reporting.NumberTable.Value(14512)) Then
                frm.salir()
            End If
        Loop While vivo

        ' This second waiting form is built from the fields with six arguments and shown modally.
        ' Nothing below runs until it closes.
        frm = New frmEspera(Conexion, PosicionEspera, TamanoEspera, ColorSettings, RedimensionadorEspera, IdiomaTraduccion)
        Dim result As DialogResult = frm.ShowDialog()


        Dim frmRepo As New frmGrafico
        ' The resource depends on two things: whether comparado matches the configured flag, and
        ' which of two table strings formato equals. For example, formato equal to Text(102) with
        ' comparado not matching picks Text(50822). If formato matches neither string, no resource
        ' is assigned.
        If comparado = CBool(Reporting.NumberTable.Value(14516)) Then
            Select Case formato
                Case Reporting.StringTable.Text(89)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(50615)
                Case Reporting.StringTable.Text(102)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(50680)
            End Select
        Else
            Select Case formato
                Case Reporting.StringTable.Text(89)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(50745)
                Case Reporting.StringTable.Text(102)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(50822)
            End Select
        End If
        frmRepo.Show()

    End Sub
    ''' <summary>
    ''' Funcion que lanzara el Report XMeses.
    ''' </summary>
    Public Sub MostrarReportXMeses(_titulo As String, _desde As Date, _hasta As Date, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)

        ' The same launch pattern as the day report follows, but the worker thread runs
        ' GenerateReport.
        ReporteActual = New GraficosCaja(PosicionEspera, TamanoEspera, IdiomaTraduccion, EsMigracion)
        ReporteActual.StartDate = _desde
        ReporteActual.EndDate = _hasta
        ReporteActual.FullList = List_Completo
        ReporteActual.Titulo = _titulo
        ReporteActual.Comparado = comparado

        HiloReporte = New Threading.Thread(AddressOf ReporteActual.GenerateReport)

        HiloReporte.Start()

        ' This form is shown non-modally so the polling loop can run. Its last argument is read
        ' from a different number-table entry than in the day report.
        Dim frm As New frmEspera(Reporting.ReportQueries.PrimaryConnection, PosicionEspera, TamanoEspera, Reporting.ReportQueries.Coloring, Reporting.ReportQueries.Resizer, Reporting.ReportQueries.SettingText3, CBool(Reporting.NumberTable.Value(14536)))
        frm.Show()
        Dim vivo As Boolean = CBool(Reporting.NumberTable.Value(14540))
        ' The loop polls until the worker thread ends and closes the waiting form through salir
        ' when vivo matches the configured flag.
        Do
            vivo = HiloReporte.IsAlive
            Application.DoEvents()

            If vivo = CBool(Reporting.NumberTable.Value(14544)) Then
                frm.salir()
            End If

        Loop While vivo

        frm = New frmEspera(Conexion, PosicionEspera, TamanoEspera, ColorSettings, RedimensionadorEspera, IdiomaTraduccion)
        ' The result of this modal form is not kept. The report window opens after it closes.
        frm.ShowDialog()


        Dim frmRepo As New frmGrafico
        ' This branch has the same shape as the day report but uses a separate set of four
        ' resource entries.
        If comparado = CBool(Reporting.NumberTable.Value(14548)) Then
            Select Case formato
                Case Reporting.StringTable.Text(89)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(50899)
                Case Reporting.StringTable.Text(102)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(50968)
            End Select
        Else
            Select Case formato
                Case Reporting.StringTable.Text(89)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(51037)
                Case Reporting.StringTable.Text(102)
                    frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(51118)
            End Select
        End If
        frmRepo.Show()

    End Sub
    ''' <summary>
    ''' Comparado is not a parameter here. It is always set from the number table, and the report
    ''' choice below does not read it.
    ''' </summary>
    Public Sub MostrarComparacionAnyos(_titulo As String, _anyo1 As Integer, _anyo2 As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)

        ReporteActual = New GraficosCaja(PosicionEspera, TamanoEspera, IdiomaTraduccion, EsMigracion)
        ReporteActual.Anyo1 = _anyo1
        ReporteActual.Anyo2 = _anyo2
        ReporteActual.FullList = List_Completo
        ReporteActual.Titulo = _titulo
        ReporteActual.Comparado = CBool(Reporting.NumberTable.Value(14568))

        ' The worker runs BuildReportAndSave on the new instance, which carries only the two
        ' years, the list flag and the title.
        HiloReporte = New Threading.Thread(AddressOf ReporteActual.BuildReportAndSave)

        HiloReporte.Start()

        Dim frm As New frmEspera(Reporting.ReportQueries.PrimaryConnection, PosicionEspera, TamanoEspera, Reporting.ReportQueries.Coloring, Reporting.ReportQueries.Resizer, Reporting.ReportQueries.SettingText3, CBool(Reporting.NumberTable.Value(14572)))

        frm.Show()
        Dim vivo As Boolean = CBool(Reporting.NumberTable.Value(14576))
        ' The thread is polled with DoEvents, and the waiting form is closed once vivo matches the
        ' configured flag.
        Do
            vivo = HiloReporte.IsAlive
            Application.DoEvents()
            If vivo = CBool(Reporting.NumberTable.Value(14580)) Then
                frm.salir()
            End If
        Loop While vivo

        frm = New frmEspera(Conexion, PosicionEspera, TamanoEspera, ColorSettings, RedimensionadorEspera, IdiomaTraduccion)
        Dim result As DialogResult = frm.ShowDialog()


        Dim frmRepo As New frmGrafico
        ' Only formato selects the resource. These are the same two entries used by the month
        ' comparison below, and an unmatched formato leaves the resource unset.
        Select Case formato
            Case Reporting.StringTable.Text(89)
                frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(289)
            Case Reporting.StringTable.Text(102)
                frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(388)
        End Select
        frmRepo.Show()

    End Sub
    ''' <summary>
    ''' Both months are copied together with their years onto the new instance before the worker
    ''' starts.
    ''' </summary>
    Public Sub MostrarComparacionMeses(_titulo As String, _anyo1 As Integer, _anyo2 As Integer, _mes1 As Integer, _mes2 As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)

        ReporteActual = New GraficosCaja(PosicionEspera, TamanoEspera, IdiomaTraduccion, EsMigracion)
        ReporteActual.Anyo1 = _anyo1
        ReporteActual.Mes1 = _mes1
        ReporteActual.Anyo2 = _anyo2
        ReporteActual.Mes2 = _mes2
        ReporteActual.FullList = List_Completo
        ReporteActual.Titulo = _titulo
        ReporteActual.Comparado = CBool(Reporting.NumberTable.Value(14592))

        ' The thread runs BuildMonthComparisonReport on the instance holding both year and month
        ' pairs.
        HiloReporte = New Threading.Thread(AddressOf ReporteActual.BuildMonthComparisonReport)
        HiloReporte.Start()

        Dim frm As New frmEspera(Reporting.ReportQueries.PrimaryConnection, PosicionEspera, TamanoEspera, Reporting.ReportQueries.Coloring, Reporting.ReportQueries.Resizer, Reporting.ReportQueries.SettingText3, CBool(Reporting.NumberTable.Value(14596)))
        frm.Show()
        Dim vivo As Boolean = CBool(Reporting.NumberTable.Value(14600))
        ' The UI thread polls IsAlive and pumps messages, and it calls salir when vivo matches the
        ' configured flag.
        Do
            vivo = HiloReporte.IsAlive
            Application.DoEvents()
            If vivo = CBool(Reporting.NumberTable.Value(14604)) Then
                frm.salir()
            End If
        Loop While vivo

        ' Unlike the other three methods, this second waiting form receives an extra boolean from
        ' the number table.
        frm = New frmEspera(Conexion, PosicionEspera, TamanoEspera, ColorSettings, RedimensionadorEspera, IdiomaTraduccion, CBool(Reporting.NumberTable.Value(14608)))
        Dim result As DialogResult = frm.ShowDialog()


        Dim frmRepo As New frmGrafico
        ' The resource is chosen by formato alone, from the same two entries the year comparison
        ' uses.
        Select Case formato
            Case Reporting.StringTable.Text(89)
                frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(289)
            Case Reporting.StringTable.Text(102)
                frmRepo.ReportViewer1.LocalReport.ReportEmbeddedResource = Reporting.StringTable.Text(388)
        End Select
        frmRepo.Show()
    End Sub
End Class
