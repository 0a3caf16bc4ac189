' Builds data for two cash-register charts. FillTopCustomersData runs as the worker that
' MostrarReportClientesMasVentas starts. It fills a table through an adapter on the secondary
' connection, adds rows from two or three date-range queries on QueryConnection, sends them with
' Update, and records the shop, dates and title through WriteConnection.
' CrearListadoTicketMedioXMeses copies its arguments into a new GraficosCaja and runs
' FillAverageTicketData on a thread. While it waits, it pumps messages, and afterwards it chooses
' the report resource from the comparison flag and the format.
Imports System.Drawing.Point
Imports System.Data.OleDb

Imports Utilidades.Idioma
Imports Utilidades
Imports Avisos.ClaseAvisos

Partial Public Class GraficosCaja
    Private Sub FillTopCustomersData()

        Dim sConsultaD As String = ""
        Dim idTConsulta As Integer
        ' This write runs before the adapter reads its table.
        idTConsulta = WriteConnection.GrabacionBD(gIdLinea + WR_LISTADO_DIA)
        Dim dtbReader As DataTableReader

        Dim dtbMeses As New DataTable
        Dim odaMeses As New OleDbDataAdapter(Traduccion(Of GraficosR).BD_1, Reporting.ReportQueries.SecondaryConnection)
        Dim odcMeses As New OleDbCommandBuilder(odaMeses)
        ' True names the insert parameters after the columns.
        odaMeses.InsertCommand = odcMeses.GetInsertCommand(True)
        Dim num As Integer
        ' Fill gives dtbMeses its column schema, which every new row is indexed by. The loaded
        ' rows are left Unchanged, so Update does not send them again.
        num = odaMeses.Fill(dtbMeses)
        Dim rwMeses As DataRow
        ' One detached row is kept ready: each pass fills it, adds it and creates the next, so the
        ' last row created is never added.
        rwMeses = dtbMeses.NewRow

        Dim arr() As String
        ' ReDim arr(5) gives six slots. Only 0 to 4 are filled, and String.Concat reads the empty
        ' slot 5 as an empty string.
        ReDim arr(5)
        arr(0) = Traduccion(Of GraficosR).BD_2
        ' The dates are written into the SQL text using DateFormat, so the query relies on that
        ' pattern.
        arr(1) = Format(StartDate, DateFormat)
        arr(2) = Traduccion(Of GraficosR).BD_3
        arr(3) = Format(EndDate, DateFormat)
        arr(4) = Traduccion(Of GraficosR).BD_4
        sConsultaD = String.Concat(arr)

        dtbReader = QueryConnection.ConsultaBD_DataTableReader(sConsultaD)

        While dtbReader.Read = True


            rwMeses(Traduccion(Of GraficosR).campoBD_22) = dtbReader.Item(Traduccion(Of GraficosR).campoBD_23)
            rwMeses(Traduccion(Of GraficosR).campoBD_25) = dtbReader.Item(Traduccion(Of GraficosR).campoBD_26)
            ' Only this first query fills column BD_6. The later queries fill campoBD_27 with the
            ' end year instead.
            rwMeses(Traduccion(Of GraficosR).BD_6) = dtbReader.Item(Traduccion(Of GraficosR).BD_7)

            dtbMeses.Rows.Add(rwMeses)

            rwMeses = dtbMeses.NewRow
        End While

        ' The extra query runs only when the full list is asked for.
        If FullList Then
            ReDim arr(5)
            arr(0) = Traduccion(Of GraficosR).BD_8
            arr(1) = Format(StartDate, DateFormat)
            arr(2) = Traduccion(Of GraficosR).BD_3
            arr(3) = Format(EndDate, DateFormat)
            arr(4) = Traduccion(Of GraficosR).BD_9
            sConsultaD = String.Concat(arr)

            dtbReader = QueryConnection.ConsultaBD_DataTableReader(sConsultaD)
            While dtbReader.Read = True

                rwMeses(Traduccion(Of GraficosR).campoBD_22) = dtbReader.Item(Traduccion(Of GraficosR).campoBD_23)
                rwMeses(Traduccion(Of GraficosR).campoBD_25) = dtbReader.Item(Traduccion(Of GraficosR).campoBD_26)
                ' For example, an EndDate in March 2024 stores "2024".
                rwMeses(Traduccion(Of GraficosR).campoBD_27) = EndDate.Year.ToString
                dtbMeses.Rows.Add(rwMeses)


                rwMeses = dtbMeses.NewRow
            End While
        End If

        ReDim arr(5)
        arr(0) = Traduccion(Of GraficosR).BD_10
        arr(1) = Format(StartDate, DateFormat)
        arr(2) = Traduccion(Of GraficosR).BD_3
        arr(3) = Format(EndDate, DateFormat)
        arr(4) = Traduccion(Of GraficosR).BD_11
        sConsultaD = String.Concat(arr)
        dtbReader = QueryConnection.ConsultaBD_DataTableReader(sConsultaD)
        While dtbReader.Read = True

            ' These amounts are negated, so they count against the other figures.
            rwMeses(Traduccion(Of GraficosR).campoBD_22) = -dtbReader.Item(Traduccion(Of GraficosR).campoBD_23)
            rwMeses(Traduccion(Of GraficosR).campoBD_25) = dtbReader.Item(Traduccion(Of GraficosR).campoBD_26)
            rwMeses(Traduccion(Of GraficosR).campoBD_27) = EndDate.Year.ToString
            dtbMeses.Rows.Add(rwMeses)


            rwMeses = dtbMeses.NewRow
        End While
        ' Only the rows added here are inserted. By default Update stops at the first failing row,
        ' without undoing the rows inserted before it.
        num = odaMeses.Update(dtbMeses)

        ' Single quotes in the shop name are doubled so the name stays one SQL literal.
        ' ToShortDateString follows the current culture.
        Dim dAct As Integer = WriteConnection.GrabacionBD(Traduccion(Of GraficosR).BD_13 & NombreTienda.Replace("'", "''") & ", " & StartDate.ToShortDateString & ", " & EndDate.ToShortDateString & _
                                           ", " & StartDate.ToShortDateString & "," & EndDate.ToShortDateString & ")")
        dAct = WriteConnection.GrabacionBD(Traduccion(Of GraficosR).BD_14 & Titulo & Traduccion(Of GraficosR).BD_15)
    End Sub

    Public Sub CrearListadoTicketMedioXMeses(ByVal _titulo As String, ByVal _desde As Date, ByVal _hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato As String, ByVal bComparado As Boolean)
        ' A fresh instance gets every field before Start, because the worker reads its own fields,
        ' not Me's.
        ReporteActual = New GraficosCaja(PosicionEspera, TamanoEspera, IdiomaTraduccion, EsMigracion)
        ReporteActual.StartDate = _desde
        ReporteActual.EndDate = _hasta
        ReporteActual.FullList = List_Completo
        ReporteActual.Titulo = _titulo
        ReporteActual.Comparado = bComparado
        HiloReporte = New System.Threading.Thread(AddressOf ReporteActual.FillAverageTicketData)
        HiloReporte.Start()

        Dim frmEsp As New frmEspera(Reporting.ReportQueries.PrimaryConnection, PosicionEspera, TamanoEspera, Reporting.ReportQueries.Coloring, Reporting.ReportQueries.Resizer, Reporting.ReportQueries.SettingText3, False)
        frmEsp.Show()
        Dim bVivo As Boolean = True
        ' The loop tests at its end, and salir runs on the pass that finds the thread finished,
        ' just before the loop exits.
        Do
            bVivo = HiloReporte.IsAlive
            Application.DoEvents()
            If bVivo = False Then frmEsp.salir()
        Loop While bVivo

        ' Shown modally, so the chart opens only once this window is closed.
        frmEsp = New frmEspera(Conexion, PosicionEspera, TamanoEspera, ColorSettings, RedimensionadorEspera, IdiomaTraduccion)
        frmEsp.ShowDialog()

        Dim frmGraf As New frmGrafico
        ' A format other than FORMATO_1 or FORMATO_2 leaves the resource unset, and the form is
        ' still shown.
        If bComparado = True Then
            Select Case formato
                Case "FORMATO_1"
                    frmGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "INFORME_TMEDIO_COMPARADO_1"
                Case "FORMATO_2"
                    frmGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "INFORME_TMEDIO_COMPARADO_2"
            End Select
        Else
            Select Case formato
                Case "FORMATO_1"
                    frmGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "INFORME_TMEDIO_1"
                Case "FORMATO_2"
                    frmGraf.ReportViewer1.LocalReport.ReportEmbeddedResource = "INFORME_TMEDIO_2"
            End Select
        End If
        frmGraf.Show()
    End Sub


End Class
