' Copies the form's grids into two history tables of the local Datos.mdb database, and loads one
' article's movements into the stock grid. SaveStockRows and SaveInventoryRows follow the same
' steps: reopen AppState.BackupConnection, empty the target table, add one row per grid row
' through an adapter, then close the connection. The print button rewrites ControlInventarios and
' then opens a report chosen from AppState.CurrentLocale. The search button passes the typed code
' to LoadMovements, which looks up an article id and, if one is found, resets the screen and
' clicks the movement buttons in a fixed order.
Imports Utilidades
Imports System.Drawing.Printing
Imports Buscar
Imports PanelTactil
Imports BotonAyuda
Imports LocucionVoz
Imports Listados_Principal
Imports Core

Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the whole contents of HistoricoInventarios with the rows now shown in gridStock,
    ''' copying thirteen cells per row through the column constants.
    ''' </summary>
    Private Sub SaveStockRows()
        'Genera historico en la tabla HistoricoInventarios
        Dim CnAp As ConexionBD
        Dim cnBD_Hist As String

        ' The connection string is _ConexionOleDB followed by the path to Datos.mdb in the startup
        ' folder, so the database file must be next to the executable.
        cnBD_Hist = _ConexionOleDB & Application.StartupPath & "\Datos.mdb;"

        ' Any earlier shared connection is closed before the field is replaced, so only one
        ' connection is held through AppState.
        If AppState.BackupConnection IsNot Nothing Then AppState.BackupConnection.Close()
        AppState.BackupConnection = New OleDb.OleDbConnection(cnBD_Hist)
        AppState.BackupConnection.Open()

        CnAp = New ConexionBD(AppState.BackupConnection)

        ' All existing rows are deleted first, so the table holds only this save and nothing
        ' builds up between runs.
        CnAp.GrabacionBD("DELETE * FROM HistoricoInventarios")

        Dim TablaAp As New DataTable
        Dim DA_CtaProv As New OleDb.OleDbDataAdapter("SELECT * FROM HistoricoInventarios", AppState.BackupConnection)
        Dim insertAp As New OleDb.OleDbCommandBuilder(DA_CtaProv)
        ' GetInsertCommand(True) names the parameters after the columns. Only an insert command is
        ' needed, because every row sent here is a new row.
        DA_CtaProv.InsertCommand = insertAp.GetInsertCommand(True)
        ' The fill runs after the delete, so its main use is to load the column schema that NewRow
        ' depends on.
        Dim regs = DA_CtaProv.Fill(TablaAp)

        Dim Reg As DataRow
        Dim Fila As DataGridViewRow

        For Each Fila In gridStock.Rows()

            Reg = TablaAp.NewRow()
            Reg("IdInventario") = Fila.Cells(Col_ID_INVENTARIO).Value
            Reg("CodigoArticulo") = Fila.Cells(COL_COD_ARTICULO).Value
            Reg("Dependiente") = Fila.Cells(Col_DEPENDIENTE).Value
            Reg("Fecha") = Fila.Cells(Col_FECHA).Value
            Reg("Almacen") = Fila.Cells(Col_ALMACEN).Value
            Reg("LocalizacionArticulo") = Fila.Cells(Col_UBICACION).Value
            Reg("Entradas") = Fila.Cells(Col_ENTRADAS).Value
            Reg("Ventas") = Fila.Cells(Col_VENTAS).Value
            Reg("Regularizaciones") = Fila.Cells(Col_REGULARIZAC).Value
            Reg("DevolucionVentas") = Fila.Cells(Col_DEVVENTAS).Value
            Reg("Inventarios") = Fila.Cells(Col_INVENTARIOS).Value
            Reg("DevolucionProveedor") = Fila.Cells(Col_DEVPROVEEDOR).Value
            Reg("BajasConsumos") = Fila.Cells(Col_BAJASCONSUMO).Value

            TablaAp.Rows.Add(Reg)

        Next

        ' Update sends one INSERT for each row in the Added state. With an empty grid nothing is
        ' written and the table stays empty.
        Dim regsUpd As Integer = DA_CtaProv.Update(TablaAp)
        AppState.BackupConnection.Close()

    End Sub

    ''' <summary>
    ''' Uses the same delete-and-refill steps as SaveStockRows, but writes ControlInventarios from
    ''' gridInv.
    ''' </summary>
    Private Sub SaveInventoryRows()
        'Genera historico en la tabla ControlInventarios
        Dim CnAp As ConexionBD
        Dim cnBD_Hist As String

        cnBD_Hist = _ConexionOleDB & Application.StartupPath & "\Datos.mdb;"

        If AppState.BackupConnection IsNot Nothing Then AppState.BackupConnection.Close()
        AppState.BackupConnection = New OleDb.OleDbConnection(cnBD_Hist)
        AppState.BackupConnection.Open()

        CnAp = New ConexionBD(AppState.BackupConnection)

        CnAp.GrabacionBD("DELETE * FROM ControlInventarios")

        Dim TablaAp As New DataTable
        Dim DA_CtaProv As New OleDb.OleDbDataAdapter("SELECT * FROM ControlInventarios", AppState.BackupConnection)
        Dim insertAp As New OleDb.OleDbCommandBuilder(DA_CtaProv)
        DA_CtaProv.InsertCommand = insertAp.GetInsertCommand(True)
        Dim regs = DA_CtaProv.Fill(TablaAp)

        Dim Reg As DataRow
        Dim Fila As DataGridViewRow

        For Each Fila In gridInv.Rows()

            Reg = TablaAp.NewRow()
            ' This cell is looked up by a literal column name, while the other cells use column
            ' variables.
            Reg("CodigoArticulo") = Fila.Cells("Col_ARTICULO").Value
            Reg("Almacen") = Fila.Cells(ColumnaAlmacen).Value
            ' The cell value is converted to Date and stored as short-date text in the current
            ' culture's format, so the stored text depends on the machine's regional settings.
            Dim Fecha As Date = Fila.Cells(ColumnaFecha).Value
            Reg("FechaTxt") = Fecha.ToShortDateString
            Reg("Unidades") = Fila.Cells(ColumnaUnidades).Value
            Reg("PrecioBase") = Fila.Cells(ColumnaPrecioBase).Value
            Reg("IvaTipo") = Fila.Cells(ColumnaIvaTipo).Value
            Reg("Ubicacion") = Fila.Cells(ColumnaUbicacion).Value
            Reg("Cantidad") = Fila.Cells(ColumnaCantidad).Value
            Reg("Usuario") = Fila.Cells(ColumnaUsuario).Value
            Reg("NotasUsuario") = Fila.Cells(ColumnaNotasUsuario).Value
            ' Every row gets the same LoteInv and Total values, taken from the two total text
            ' boxes.
            Reg("LoteInv") = txtTotalAnterior.Text
            Reg("Total") = txtTotalActual.Text

            TablaAp.Rows.Add(Reg)

        Next

        Dim regsUpd As Integer = DA_CtaProv.Update(TablaAp)
        AppState.BackupConnection.Close()

    End Sub

    Private Sub cmdImprimirValStock_Click(sender As Object, e As EventArgs) Handles cmdImprimirValStock.Click
        ' ControlInventarios is rewritten from gridInv before either report viewer opens.
        SaveInventoryRows()

        ' Or does not short-circuit, so every test runs. NIVEL_SUPERVISOR must match exactly,
        ' while the other values only need to appear inside CurrentLocale.
        If AppState.CurrentLocale.Contains(NIVEL_GERENTE) Or AppState.CurrentLocale = NIVEL_SUPERVISOR Or AppState.CurrentLocale.Contains(NIVEL_AB) Or AppState.CurrentLocale.Contains(NIVEL_1) Or AppState.CurrentLocale.Contains(NIVEL_2) Or AppState.CurrentLocale.Contains(NIVEL_BAZAR) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
            ShowReportViewer(StringPool.GetString(17117))
        Else
            ShowReportViewer(StringPool.GetString(17194))
        End If
    End Sub

    Private Sub LoadMovements(tipo As String, codigo As Object)
        Dim sql As String = StringPool.GetString(17247)
        If AppState.CurrentLocale.Contains(NIVEL_BAZAR) Then sql = StringPool.GetString(18635)
        ' This check runs after the NIVEL_BAZAR check, so when both match, this base query is the
        ' one used.
        If AppState.CurrentLocale.Contains(NIVEL_1) Or AppState.CurrentLocale.Contains(NIVEL_2) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then sql = StringPool.GetString(20339)

        Dim idArticulo As Integer
        Dim lector As DataTableReader

        Select Case tipo
            Case StringPool.GetString(4399)
                ' Single quotes are doubled before the code is joined into the SQL text. For
                ' example, O'Neil becomes O''Neil.
                codigo = Replace(CStr(codigo), "'", "''")
                sql = sql & StringPool.GetString(22525) & codigo & StringPool.GetString(22582)
            Case StringPool.GetString(5261)
                codigo = Replace(CStr(codigo), "'", "''")
                If AppState.CurrentLocale.Contains(NIVEL_1) Or AppState.CurrentLocale.Contains(NIVEL_2) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
                    ' This branch throws away the base query and builds a new one that contains
                    ' the escaped code four times. The other branch contains it three times.
                    sql = StringPool.GetString(22587) & codigo & StringPool.GetString(24999) & StringPool.GetString(25002) & codigo & StringPool.GetString(24999) & StringPool.GetString(25109) & codigo & StringPool.GetString(24999) & StringPool.GetString(25190) & codigo & StringPool.GetString(25279)
                Else
                    sql = StringPool.GetString(25284)
                    sql = sql & StringPool.GetString(26840) & codigo & StringPool.GetString(24999) & StringPool.GetString(25002) & codigo & StringPool.GetString(26915) & codigo & StringPool.GetString(25279)
                End If
            Case StringPool.GetString(22491)
                ' CLng throws on non-numeric input. A value of zero or less leaves the base query
                ' with no filter.
                If CLng(codigo) > 0 Then sql = sql & StringPool.GetString(26986) & codigo
            Case StringPool.GetString(22510)
                If CLng(codigo) > 0 Then sql = sql & StringPool.GetString(27039) & codigo
        End Select

        idArticulo = 0
        lector = _database.ConsultaBD_DataTableReader(sql)
        ' Only the first row returned is read. If there is no row, idArticulo stays zero and the
        ' screen does not change.
        If lector.Read() Then idArticulo = CInt(lector(StringPool.GetString(27084)))
        lector.Close()

        If idArticulo > 0 Then
            ' Old menu buttons are hidden and disposed before the list is cleared, so their
            ' resources are released and not just dropped.
            For Each boton As Button In _menuButtons
                boton.Visible = False
                boton.Dispose()
            Next
            _menuButtons.Clear()
            gridStock.Rows.Clear()
            lblNomProducto.Text = ""
            lblNomProducto.Tag = 0
            lblNomProducto.Visible = False
            cmdBuscar.Visible = False
            ResetPanelVisibility()
            gridStock.Visible = True
            ' The id goes into the label's Tag after the reset set it to zero. GetProductName
            ' receives the id as text.
            lblNomProducto.Tag = idArticulo
            lblNomProducto.Text = GetProductName(_database, CStr(idArticulo))
            lblNomProducto.Visible = True
            cmdBuscar.Visible = True
            ' Six movement buttons are clicked in this order. Three more are clicked only when
            ' CurrentLocale matches none of the listed level values.
            cmdEntradas.PerformClick()
            cmdVentas.PerformClick()
            cmdRegularizaciones.PerformClick()
            cmdDevVentas.PerformClick()
            cmdInventarios.PerformClick()
            cmdDevProv.PerformClick()
            If AppState.CurrentLocale <> NIVEL_GERENTE AndAlso AppState.CurrentLocale.Contains(NIVEL_AB) = False AndAlso AppState.CurrentLocale <> NIVEL_SUPERVISOR AndAlso AppState.CurrentLocale.Contains(NIVEL_BAZAR) = False AndAlso AppState.CurrentLocale.Contains(NIVEL_1) = False AndAlso AppState.CurrentLocale.Contains(NIVEL_2) = False AndAlso AppState.CurrentLocale.Contains(StringPool.GetString(891)) = False AndAlso AppState.CurrentLocale.Contains(StringPool.GetString(876)) = False Then
                cmdDevConsumo.PerformClick()
                cmdTraspasos.PerformClick()
                cmdBajaConsumo.PerformClick()
            End If
        End If
    End Sub

    Private Sub OnSearchClick(sender As Object, e As EventArgs) Handles Button1.Click
        ' If the code box is empty, the click does nothing.
        If txtcodigo.Text.Length > 0 Then
            ' The search range is copied into dtpDesde and dtpHasta before the load, so anything
            ' that reads those pickers during the button clicks sees the new range.
            dtpDesde.Value = dtpBuscarDesde.Value
            dtpHasta.Value = dtpBuscarHasta.Value
            LoadMovements(StringPool.GetString(5261), txtcodigo.Text)
        End If
    End Sub

End Class
