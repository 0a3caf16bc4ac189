' Shows the inventory valuation panel, filters the stock grid by a clicked cell, and writes stock
' rows to a second database before opening a report. The valuation button resets the panels, lays
' out the valuation frame, fills one table from two queries and shows two totals. Clicking a stock
' cell hides rows that don't match it, and the undo button makes every row visible again. The
' report button chooses a report by locale, saves rows through SaveStockActual or SaveStockRows,
' then calls ShowReportViewer. Visibility and similar switches come from EmbeddedResourceReader,
' where a nonzero value counts as True.
Imports System.Data.OleDb
Imports Utilidades
Imports Core

Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

    Private Sub LoadInventoryGrids(sender As Object, e As EventArgs) Handles cmdValInventarios.Click
        ' Resets the visibility of every panel first, so a panel left open by an earlier button
        ' does not stay on screen together with this one.
        ResetPanelVisibility()
        frValInventarios.Top = cmdEntradas.Top
        frValInventarios.Left = cmd_Ayuda.Left
        ' Stretches the frame from cmd_Ayuda's left edge to cmd_Salir's right edge: with
        ' cmd_Ayuda.Left 20, cmd_Salir.Left 500 and cmd_Salir.Width 80, the width is 580 - 20 =
        ' 560.
        frValInventarios.Width = (cmd_Salir.Left + cmd_Salir.Width) - frValInventarios.Left
        frValInventarios.Visible = EmbeddedResourceReader.ReadInt32(5840) <> 0
        Button4.Visible = EmbeddedResourceReader.ReadInt32(5844) <> 0
        cmdImprimirValStock.Visible = EmbeddedResourceReader.ReadInt32(5848) <> 0
        '--- Gráfico de la Valoración de Inventarios ------------
        Label7.BackColor = gridInv.BackgroundColor
        ' Label7 takes the grid background colour and Label8 takes the light grey given to four
        ' columns below, so the two labels show the grid's two colours.
        Label8.BackColor = Color.LightGray
        Dim criterio As String = StringPool.GetString(13703)

        Dim consulta As String
        consulta = StringPool.GetString(13897) & criterio & StringPool.GetString(15023)

        Dim miAdapatadorArt As New OleDbDataAdapter(consulta, AppState.MainConnection)
        Dim miTablaGrid As New DataSet

        miTablaGrid.Reset()
        miAdapatadorArt.Fill(miTablaGrid, StringPool.GetString(15387))
        gridInv.DataSource = miTablaGrid.Tables(StringPool.GetString(15387))

        ' The current date, formatted with the machine's short date pattern, is placed inside the
        ' query text, so what the query receives depends on the culture settings.
        consulta = StringPool.GetString(15400) & Date.Now.ToShortDateString() & StringPool.GetString(15467)
        miAdapatadorArt = New OleDb.OleDbDataAdapter(consulta, AppState.MainConnection)
        ' Filling into an existing table name appends the new rows instead of replacing the old
        ' ones, so the grid lists the results of both queries.
        miAdapatadorArt.Fill(miTablaGrid, StringPool.GetString(15387))
        gridInv.DataSource = miTablaGrid.Tables(StringPool.GetString(15387))

        gridInv.Columns(StringPool.GetString(16155)).DefaultCellStyle.BackColor = Label8.BackColor
        gridInv.Columns(StringPool.GetString(16180)).DefaultCellStyle.BackColor = Label8.BackColor
        gridInv.Columns(StringPool.GetString(16211)).DefaultCellStyle.BackColor = Label8.BackColor
        gridInv.Columns(StringPool.GetString(16236)).DefaultCellStyle.BackColor = Label8.BackColor

        gridInv.ClearSelection()
        ' Compute with an empty filter evaluates the aggregate expression over all rows of the
        ' combined table. FormatNumber then uses numDecimales decimal places and takes its
        ' leading-digit, negative-parentheses and digit-grouping choices from stored TriState
        ' values.
        txtTotalAnterior.Text = FormatNumber(miTablaGrid.Tables(StringPool.GetString(15387)).Compute(StringPool.GetString(16261), ""), numDecimales, CType(EmbeddedResourceReader.ReadInt32(5852), TriState), CType(EmbeddedResourceReader.ReadInt32(5856), TriState), CType(EmbeddedResourceReader.ReadInt32(5860), TriState))
        txtTotalActual.Text = FormatNumber(miTablaGrid.Tables(StringPool.GetString(15387)).Compute(StringPool.GetString(13457), ""), numDecimales, CType(EmbeddedResourceReader.ReadInt32(5864), TriState), CType(EmbeddedResourceReader.ReadInt32(5868), TriState), CType(EmbeddedResourceReader.ReadInt32(5872), TriState))

        ' Or evaluates every operand, so CurrentLocale must not be Nothing. One entry is compared
        ' for exact equality and the others are matched as substrings.
        If AppState.CurrentLocale.Contains(StringPool.GetString(735)) Or AppState.CurrentLocale = StringPool.GetString(794) _
            Or AppState.CurrentLocale.Contains(StringPool.GetString(769)) _
            Or AppState.CurrentLocale.Contains(StringPool.GetString(855)) _
            Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) _
            Or AppState.CurrentLocale.Contains(StringPool.GetString(815)) _
            Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) _
            Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
            gridInv.Columns(StringPool.GetString(4837)).Visible = EmbeddedResourceReader.ReadInt32(5884) <> 0
            gridInv.Columns(StringPool.GetString(4574)).Visible = EmbeddedResourceReader.ReadInt32(5888) <> 0
        End If

    End Sub
    Private Sub ResetPanelVisibility()
        frValInventarios.Visible = EmbeddedResourceReader.ReadInt32(5892) <> 0
        gridStock.Visible = EmbeddedResourceReader.ReadInt32(5896) <> 0
        frStockActual.Visible = EmbeddedResourceReader.ReadInt32(5900) <> 0
        Button4.Visible = EmbeddedResourceReader.ReadInt32(5904) <> 0
        cmdImprimirValStock.Visible = EmbeddedResourceReader.ReadInt32(5908) <> 0
    End Sub

    Private Sub OnStockCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridStock.CellClick
        ' Header cells report index -1, and a click is acted on only when both the row and the
        ' column index are strictly greater than the stored limits.
        If e.RowIndex > EmbeddedResourceReader.ReadInt32(5912) And e.ColumnIndex > EmbeddedResourceReader.ReadInt32(5916) Then
            FilterGridRows(Convert.ToString(gridStock.Rows(e.RowIndex).Cells(e.ColumnIndex).Value),
                        gridStock.Columns(e.ColumnIndex).Name, gridStock)
        End If
    End Sub
    ''' <summary>
    ''' Hides non-matching rows of Grid but never shows rows again. Successive clicks therefore
    ''' narrow the filter until cmdDeshacerFiltro_Click resets it. If the column is absent, no row
    ''' changes, but the undo button is still laid out.
    ''' </summary>
    Private Sub FilterGridRows(ByVal ValorCelda As String, ByVal nombreColumna As String, ByVal Grid As DataGridView)
        If Grid.Columns.Contains(nombreColumna) Then
            For Each Row As DataGridViewRow In Grid.Rows
                If IsDBNull(Row.Cells(nombreColumna).Value) Then
                    Row.Visible = EmbeddedResourceReader.ReadInt32(5920) <> 0
                Else
                    ' The comparison of an Object cell value with a String is late-bound. Rows
                    ' whose value equals ValorCelda keep their current visibility.
                    If Row.Cells(nombreColumna).Value <> ValorCelda Then Row.Visible = EmbeddedResourceReader.ReadInt32(5928) <> 0
                End If
            Next
        End If
        ' Fits the undo button into the gap between cmdTraspasos and gridStock. For example, with
        ' cmdTraspasos.Top 10, Height 30 and gridStock.Top 60, the button gets height 20 and top
        ' 40.
        cmdDeshacerFiltro.Height = gridStock.Top - (cmdTraspasos.Top + cmdTraspasos.Height)
        cmdDeshacerFiltro.Width = CInt(cmdTraspasos.Width / EmbeddedResourceReader.ReadDouble(5932))
        cmdDeshacerFiltro.Top = cmdTraspasos.Top + cmdTraspasos.Height
        ' The button is offset from cmdStock by one button width, so its left edge depends on the
        ' width computed just above.
        cmdDeshacerFiltro.Left = cmdStock.Left + cmdDeshacerFiltro.Width
        cmdDeshacerFiltro.Visible = EmbeddedResourceReader.ReadInt32(5940) <> 0

        Grid.ClearSelection()
    End Sub

    Private Sub cmdDeshacerFiltro_Click(sender As Object, e As EventArgs) Handles cmdDeshacerFiltro.Click
        ' Applies one stored visibility flag to every row of gridStock, whatever filters were
        ' applied before. The undo button itself is left as it is.
        For Each Row As DataGridViewRow In gridStock.Rows
            Row.Visible = EmbeddedResourceReader.ReadInt32(5944) <> 0
        Next
    End Sub

    Private Sub ShowStockReport(sender As Object, e As EventArgs) Handles Button4.Click
        ' The branch depends on which panel is visible: the current-stock frame or the stock grid.
        If frStockActual.Visible Then  '--------- Listado del Stock Actual de Mercaderías
            SaveStockActual()

            If AppState.CurrentLocale.Contains(StringPool.GetString(855)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
                ShowReportViewer(StringPool.GetString(16290))
            ElseIf AppState.CurrentLocale = StringPool.GetString(735) _
                Or AppState.CurrentLocale = StringPool.GetString(929) _
                Or AppState.CurrentLocale = StringPool.GetString(794) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(769)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(855)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(815)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) _
                Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
                ShowReportViewer(StringPool.GetString(16339))
            Else
                ShowReportViewer(StringPool.GetString(16384))
            End If
        Else
            SaveStockRows()
            ShowReportViewer(StringPool.GetString(16433))
        End If
    End Sub

    Private Sub ShowReportViewer(ByVal informe As String)
        ' The wait form is placed from the form's size divided by one stored value, minus a second
        ' stored value. CInt rounds half to even, so 2.5 becomes 2.
        Dim posicion As New System.Drawing.Point(CInt(Me.Width / EmbeddedResourceReader.ReadDouble(5972) - EmbeddedResourceReader.ReadDouble(5980)), CInt(Me.Height / EmbeddedResourceReader.ReadDouble(5988) - EmbeddedResourceReader.ReadDouble(5996)))
        Dim tamaño As New System.Drawing.Size(EmbeddedResourceReader.ReadInt32(6004), EmbeddedResourceReader.ReadInt32(6008))
        Dim espera As New frmEspera(AppState.MainConnection, posicion, tamaño, AppState.Colorizer, AppState.Resizer, AppState.ConfigPath)
        ' ShowDialog blocks until the wait form closes, so the report window opens only after it.
        espera.ShowDialog()
        Dim grafico As New frmGrafico()
        ' The embedded report name has to be set before Show, because the viewer loads its
        ' definition from that resource.
        grafico.ReportViewer1.LocalReport.ReportEmbeddedResource = informe
        grafico.Show()
    End Sub

    Private Sub SaveStockActual()
        Dim RutaBD As String
        ' Builds the connection string around Application.StartupPath, so the database is found
        ' relative to the executable's folder.
        RutaBD = StringPool.GetString(16478) & Application.StartupPath & StringPool.GetString(16571)
        ' Any previous shared connection in AppState is disposed before being replaced. Other code
        ' that reads AppState.BackupConnection then sees the newly opened one.
        If AppState.BackupConnection IsNot Nothing Then AppState.BackupConnection.Dispose()
        AppState.BackupConnection = New OleDbConnection(RutaBD)
        AppState.BackupConnection.Open()

        Dim BD As New Utilidades.ConexionBD(AppState.BackupConnection)
        BD.GrabacionBD(StringPool.GetString(16602))
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(StringPool.GetString(16647), AppState.BackupConnection)
        Dim cbStock0 As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        ' The command builder creates an INSERT from the adapter's SELECT. The stored flag is
        ' passed as useColumnsForParameterNames.
        da.InsertCommand = cbStock0.GetInsertCommand(EmbeddedResourceReader.ReadInt32(6012) <> 0)
        ' Fill supplies the table's columns, so the NewRow calls below create rows with the
        ' destination's structure.
        da.Fill(dt)

        For Each r As DataGridViewRow In gridStockActual.Rows
            ' Copies nine cells of each grid row into the table, each mapped to a destination
            ' column. New rows are in the Added state, so Update inserts only them and leaves the
            ' Unchanged rows from Fill alone.
            Dim it As DataRow = dt.NewRow()
            it(StringPool.GetString(16692)) = r.Cells(StringPool.GetString(5261)).Value
            it(StringPool.GetString(16705)) = r.Cells(StringPool.GetString(16718)).Value
            it(StringPool.GetString(16747)) = r.Cells(StringPool.GetString(4792)).Value
            it(StringPool.GetString(16766)) = r.Cells(StringPool.GetString(16779)).Value
            it(StringPool.GetString(16796)) = r.Cells(StringPool.GetString(16809)).Value
            it(StringPool.GetString(16826)) = r.Cells(StringPool.GetString(16845)).Value
            it(StringPool.GetString(16868)) = r.Cells(StringPool.GetString(4904)).Value
            it(StringPool.GetString(16887)) = r.Cells(StringPool.GetString(5506)).Value
            it(StringPool.GetString(16900)) = r.Cells(StringPool.GetString(5404)).Value
            dt.Rows.Add(it)
        Next
        ' Update returns the number of rows it wrote. A failed insert raises an exception here.
        Dim actualizastockst As Integer = da.Update(dt)
    End Sub
End Class
