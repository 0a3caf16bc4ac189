' Builds chart data by running a write statement first, then filling an adapter-backed DataTable
' and appending rows from up to three queries: an optional Access file beside the executable, then
' two queries on QueryConnection. Every row gets an id, an amount divided by that id, a month
' label and the end year as grouping value. A single adapter Update inserts all appended rows. It
' then writes a status row from the store name and date range and runs a delete matched on Titulo.
' The opening write runs before any rows are added, and Update runs only after all three loops
' have finished.
Imports System.Data.OleDb
Imports Utilidades
Imports Reporting

Partial Public Class GraficosCaja

#Region "   Variables    "
#End Region

#Region "   Metodos    "
    Private Sub FillAverageTicketData()
        Dim sqlCaja As String = ""
        Dim nReg As Integer

        nReg = WriteConnection.GrabacionBD(RecursosGraficos.sqlVentasLinea_DelTodo)
        Dim dr As DataTableReader
        Dim dtCaja As New DataTable
        ' The command builder derives InsertCommand from the select text, so Update later inserts
        ' every row whose state is Added through that connection.
        Dim DaCaja As New OleDbDataAdapter(RecursosGraficos.sqlVentasLinea_Insert, ReportQueries.SecondaryConnection)
        Dim cb As New OleDbCommandBuilder(DaCaja)
        DaCaja.InsertCommand = cb.GetInsertCommand(False)
        Dim nFil As Integer
        ' Filling gives dtCaja the columns that the NewRow assignments below address by name.
        nFil = DaCaja.Fill(dtCaja)

        ' The imported source is read only when the flag is set and the file exists; otherwise
        ' these rows are skipped without error.
        If IncludeImportedRows = True Then
            Dim nombreDB As String = RecursosTexto.NombreBDMDB
            If System.IO.File.Exists(Application.StartupPath & RecursosTexto.Barra & nombreDB) = True Then
                Dim BD_Importada As ConexionBD
                Dim cnImportada As OleDbConnection
                Dim stConexion As String = RecursosTexto.ProveedorMDB & Application.StartupPath & RecursosTexto.Barra & nombreDB & RecursosTexto.FinConexionMDB
                cnImportada = New OleDbConnection(stConexion)
                ' The Finally block disposes the connection, closing it even if a read or cast
                ' throws inside the loop.
                If cnImportada.State = ConnectionState.Closed Then cnImportada.Open()
                Try
                BD_Importada = New ConexionBD(cnImportada)

                ' The text is a quote, the query fragment, the start date in DateFormat, a quote,
                ' a comma, then the end date in quotes, so the fragment must end where the first
                ' date literal begins.
                sqlCaja = RecursosTexto.comillasimple & RecursosGraficos.GraficoCaja_Ventas_Agrupadoras _
                    & Format(StartDate, DateFormat) & RecursosTexto.comillasimple _
                    & RecursosTexto.coma _
                    & RecursosTexto.comillasimple & Format(EndDate, DateFormat) & RecursosTexto.comillasimple
                dr = BD_Importada.ConsultaBD_DataTableReader(sqlCaja)
                While dr.Read
                    Dim drIns As DataRow
                    drIns = dtCaja.NewRow

                    ' A null id becomes 0, which sends the row to the zero-amount branch instead
                    ' of dividing by zero.
                    Dim SfCajaId As Integer = If(IsDBNull(dr(RecursosTexto.CampoSfCajaId)) = True, 0, CInt(dr(RecursosTexto.CampoSfCajaId)))
                    drIns(RecursosCaja.sfCajaId) = SfCajaId
                    If SfCajaId > 0 Then
                        ' With an amount of 150, an id of 4 and StoredNumber set to 2, this stores
                        ' "37.50". The leading-digit flag turns 0.5 into "0.50" rather than ".50".
                        drIns(RecursosCaja.ImporteCaja) = FormatNumber(FormatNumber(dr.Item(RecursosTexto.CampoImporte) / SfCajaId, ReportQueries.StoredNumber, TriState.True), ReportQueries.StoredNumber, TriState.True)
                    Else
                        drIns(RecursosCaja.ImporteCaja) = 0
                    End If
                    ' CInt throws if the month field is null, and this is not guarded like the id.
                    drIns(RecursosCaja.CajaNombres) = ReportQueries.FormatMonthName(CInt(dr(RecursosTexto.CampoNombreCaja)))
                    ' Every row gets EndDate's year, so a range spanning two years still falls
                    ' into one group.
                    drIns(RecursosTexto.campoagrupador) = EndDate.Year.ToString

                    dtCaja.Rows.Add(drIns)
                End While
                Finally
                    cnImportada.Dispose()
                End Try
            End If
        End If

        '   VENTAS DE CAJA
        sqlCaja = RecursosTexto.comillasimple & RecursosGraficos.GraficoCaja_Ventas_Agrupadoras _
            & Format(StartDate, DateFormat) & RecursosTexto.comillasimple _
            & RecursosTexto.coma _
            & RecursosTexto.comillasimple & Format(EndDate, DateFormat) & RecursosTexto.comillasimple
        dr = QueryConnection.ConsultaBD_DataTableReader(sqlCaja)
        While dr.Read
            Dim drIns As DataRow
            drIns = dtCaja.NewRow

            Dim SfCajaId As Integer = If(IsDBNull(dr(RecursosTexto.CampoSfCajaId)) = True, 0, CInt(dr(RecursosTexto.CampoSfCajaId)))
            drIns(RecursosCaja.sfCajaId) = SfCajaId
            If SfCajaId > 0 Then
                drIns(RecursosCaja.ImporteCaja) = FormatNumber(FormatNumber(dr.Item(RecursosTexto.CampoImporte) / SfCajaId, ReportQueries.StoredNumber, TriState.True), ReportQueries.StoredNumber, TriState.True)
            Else
                drIns(RecursosCaja.ImporteCaja) = 0
            End If
            drIns(RecursosCaja.CajaNombres) = ReportQueries.FormatMonthName(CInt(dr(RecursosTexto.CampoNombreCaja)))
            drIns(RecursosTexto.campoagrupador) = EndDate.Year.ToString

            dtCaja.Rows.Add(drIns)
        End While

        ' This pass uses GraficoCaja_Ventas instead of the grouping fragment, with the same date
        ' bounds, and adds to the same table.
        sqlCaja = RecursosTexto.comillasimple & RecursosGraficos.GraficoCaja_Ventas _
            & Format(StartDate, DateFormat) & RecursosTexto.comillasimple _
            & RecursosTexto.coma _
            & RecursosTexto.comillasimple & Format(EndDate, DateFormat) & RecursosTexto.comillasimple
        dr = QueryConnection.ConsultaBD_DataTableReader(sqlCaja)
        While dr.Read
            Dim drIns As DataRow
            drIns = dtCaja.NewRow

            Dim SfCajaId As Integer = If(IsDBNull(dr(RecursosTexto.CampoSfCajaId)) = True, 0, CInt(dr(RecursosTexto.CampoSfCajaId)))
            drIns(RecursosCaja.sfCajaId) = SfCajaId
            If SfCajaId > 0 Then
                drIns(RecursosCaja.ImporteCaja) = FormatNumber(FormatNumber(dr.Item(RecursosTexto.CampoImporte) / SfCajaId, ReportQueries.StoredNumber, TriState.True), ReportQueries.StoredNumber, TriState.True)
            Else
                drIns(RecursosCaja.ImporteCaja) = 0
            End If
            drIns(RecursosCaja.CajaNombres) = ReportQueries.FormatMonthName(CInt(dr(RecursosTexto.CampoNombreCaja)))
            drIns(RecursosTexto.campoagrupador) = EndDate.Year.ToString

            dtCaja.Rows.Add(drIns)
        End While

        Dim nFilUP As Integer
        ' All rows from the three loops are inserted here in one call. Nothing is written per row
        ' inside the loops.
        nFilUP = DaCaja.Update(dtCaja)

        ' Single quotes in NombreTienda are doubled so they cannot end the literal. The dates go
        ' in twice each, in short-date form rather than DateFormat.
        nReg = WriteConnection.GrabacionBD(RecursosCaja.sqlEstadoVentasInsert & Replace(NombreTienda, "'", "''") & RecursosTexto.comillasimple & RecursosTexto.coma _
                                & RecursosTexto.comillasimple & StartDate.ToShortDateString & RecursosTexto.comillasimple & RecursosTexto.coma _
                                & RecursosTexto.comillasimple & EndDate.ToShortDateString & RecursosTexto.comillasimple & RecursosTexto.coma _
                                & RecursosTexto.comillasimple & StartDate.ToShortDateString & RecursosTexto.comillasimple & RecursosTexto.coma _
                                & RecursosTexto.comillasimple & EndDate.ToShortDateString & RecursosTexto.comillasimple & RecursosTexto.cierraparentesis)

        ' Quotes in Titulo are doubled for the same reason before earlier status rows are
        ' deleted.
        nReg = WriteConnection.GrabacionBD(RecursosCaja.sqlEstadoClidni_DelTodo & RecursosTexto.comillasimple & RecursosTexto.tantoporciento & Replace(Titulo, "'", "''") & RecursosTexto.tantoporciento & RecursosTexto.comillasimple)
    End Sub
#End Region

End Class
