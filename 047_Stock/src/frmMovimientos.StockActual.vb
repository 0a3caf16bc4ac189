' Loads the current-stock view of the movements form, sets the form up when it loads, and opens
' help, with nearly every decision keyed on AppState.CurrentLocale. The stock button builds a
' query from pooled SQL fragments and fills a DataSet through the shared OleDb connection. It
' binds the result to gridStockActual, then hides columns by locale, fills one cell per row and
' marks some rows before putting a computed total in txtTotal. The Load handler runs
' CargarDatosIniciales before setting button visibility by locale. The help handler opens a path
' built from lblTitulo.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.CompilerServices
Imports Core

Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

    Private Sub LoadStockActual(sender As Object, e As EventArgs) Handles cmdStock.Click
        ' The base query is replaced outright, not extended, when the locale contains any of four
        ' pooled markers. The same four-marker test recurs below for columns and row handling, so
        ' every copy must change together.
        Dim sql As String = StringPool.GetString(10632)
        If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then sql = StringPool.GetString(11310)
        ' The Tag is compared late-bound with a stored value. Only when they differ are a pooled
        ' fragment and the Tag's string form joined directly into the SQL text.
        If Operators.ConditionalCompareObjectNotEqual(lblNomProducto.Tag, EmbeddedResourceReader.ReadInt32(5644), EmbeddedResourceReader.ReadInt32(5648) <> 0) Then sql = CStr(sql & StringPool.GetString(13242) & lblNomProducto.Tag)
        ' The closing fragment is always appended last, after any Tag fragment.
        sql &= StringPool.GetString(13291)

        Dim adapter As OleDbDataAdapter
        Dim dsStock As New DataSet()
        adapter = New OleDbDataAdapter(sql, AppState.MainConnection)
        ' A fresh DataSet is made on each click, and Fill returns the number of rows it loaded
        ' into the named table.
        dsStock.Reset()
        Dim filas As Integer = adapter.Fill(dsStock, StringPool.GetString(4563))
        ' The table is looked up by the same pooled name used in Fill, so the two names must stay
        ' identical.
        gridStockActual.DataSource = dsStock.Tables(StringPool.GetString(4563))
        ' The stock panel takes gridStock's bounds so it lies exactly over that grid before it is
        ' shown.
        frStockActual.Location = gridStock.Location
        frStockActual.Size = gridStock.Size
        ResetPanelVisibility()

        ' Or evaluates every comparison and Contains call even after one matches. CompareString
        ' returns -1, 0 or 1, and its flag chooses text or binary comparison.
        If Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(735), EmbeddedResourceReader.ReadInt32(5652) <> 0) = EmbeddedResourceReader.ReadInt32(5656) Or
            Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(929), EmbeddedResourceReader.ReadInt32(5660) <> 0) = EmbeddedResourceReader.ReadInt32(5664) Or
            Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(794), EmbeddedResourceReader.ReadInt32(5668) <> 0) = EmbeddedResourceReader.ReadInt32(5672) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(769)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(815)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then gridStockActual.Columns(StringPool.GetString(5404)).Visible = EmbeddedResourceReader.ReadInt32(5676) <> 0

        ' Under the four-marker locales the two extra columns get one visibility pair, and under
        ' all others a second pair.
        If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
            gridStockActual.Columns(StringPool.GetString(13352)).Visible = EmbeddedResourceReader.ReadInt32(5680) <> 0
            gridStockActual.Columns(StringPool.GetString(13369)).Visible = EmbeddedResourceReader.ReadInt32(5684) <> 0
        Else
            gridStockActual.Columns(StringPool.GetString(13352)).Visible = EmbeddedResourceReader.ReadInt32(5688) <> 0
            gridStockActual.Columns(StringPool.GetString(13369)).Visible = EmbeddedResourceReader.ReadInt32(5692) <> 0
        End If
        frStockActual.Visible = EmbeddedResourceReader.ReadInt32(5696) <> 0

        Dim total As Double
        Dim tipo As Object
        Dim coincide As Boolean
        For Each row As DataGridViewRow In gridStockActual.Rows
            If Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(735), EmbeddedResourceReader.ReadInt32(5700) <> 0) = EmbeddedResourceReader.ReadInt32(5704) Or
                Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(929), EmbeddedResourceReader.ReadInt32(5708) <> 0) = EmbeddedResourceReader.ReadInt32(5712) Or
                Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(794), EmbeddedResourceReader.ReadInt32(5716) <> 0) = EmbeddedResourceReader.ReadInt32(5720) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(769)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(815)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
                ' Under the listed locales every row gets the same text that the first type match
                ' gets below, whatever its type.
                row.Cells(StringPool.GetString(5506)).Value = StringPool.GetString(13386)
            Else
                ' The type is tested against three stored values in order and the first match
                ' wins. A row matching none keeps whatever its cell already held.
                tipo = row.Cells(StringPool.GetString(13397)).Value
                coincide = Operators.ConditionalCompareObjectEqual(tipo, EmbeddedResourceReader.ReadInt32(5724), EmbeddedResourceReader.ReadInt32(5728) <> 0)
                If coincide Then
                    row.Cells(StringPool.GetString(5506)).Value = StringPool.GetString(13386)
                Else
                    coincide = Operators.ConditionalCompareObjectEqual(tipo, EmbeddedResourceReader.ReadInt32(5732), EmbeddedResourceReader.ReadInt32(5736) <> 0)
                    If coincide Then
                        row.Cells(StringPool.GetString(5506)).Value = StringPool.GetString(175)
                    Else
                        coincide = Operators.ConditionalCompareObjectEqual(tipo, EmbeddedResourceReader.ReadInt32(5740), EmbeddedResourceReader.ReadInt32(5744) <> 0)
                        If coincide Then row.Cells(StringPool.GetString(5506)).Value = StringPool.GetString(13414)
                    End If
                End If
            End If

            If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or
                AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
                ' Both text lengths must exceed their stored thresholds, and And evaluates both
                ' sides.
                If row.Cells(StringPool.GetString(13352)).Value.ToString().Length > EmbeddedResourceReader.ReadInt32(5748) And
                    row.Cells(StringPool.GetString(13369)).Value.ToString().Length > EmbeddedResourceReader.ReadInt32(5752) Then
                    row.Cells(StringPool.GetString(13352)).Style.BackColor = AppState.Colorizer.ObtenerColor_Resalto
                    row.Cells(StringPool.GetString(13369)).Style.BackColor = AppState.Colorizer.ObtenerColor_Resalto
                    ' Marked rows also overwrite three cells with values copied from three other
                    ' cells of the same row. Unmarked rows keep their values and only get a white
                    ' background.
                    row.Cells(StringPool.GetString(4792)).Value = row.Cells(StringPool.GetString(5540)).Value
                    row.Cells(StringPool.GetString(5427)).Value = row.Cells(StringPool.GetString(5586)).Value
                    row.Cells(StringPool.GetString(4904)).Value = row.Cells(StringPool.GetString(5563)).Value
                Else
                    row.Cells(StringPool.GetString(13352)).Style.BackColor = Color.White
                    row.Cells(StringPool.GetString(13369)).Style.BackColor = Color.White
                End If
            End If
        Next

        ' Each menu button is hidden and disposed, then the list is cleared so it holds no
        ' disposed controls. The gridStock rows are emptied as well.
        For Each boton As Button In _menuButtons
            boton.Visible = EmbeddedResourceReader.ReadInt32(5756) <> 0
            boton.Dispose()
        Next
        _menuButtons.Clear()
        gridStock.Rows.Clear()

        ' IIf evaluates both arguments, so Compute runs twice. When it yields DBNull, for example
        ' an aggregate over no rows, a stored integer is used before CDbl.
        total = CDbl(IIf(IsDBNull(dsStock.Tables(StringPool.GetString(4563)).Compute(StringPool.GetString(13457), "")), EmbeddedResourceReader.ReadInt32(5760), dsStock.Tables(StringPool.GetString(4563)).Compute(StringPool.GetString(13457), "")))
        ' numDecimales sets the decimal places. The three TriState flags for leading digit,
        ' parentheses and grouping come from resources.
        txtTotal.Text = FormatNumber(total, numDecimales, CType(EmbeddedResourceReader.ReadInt32(5764), TriState), CType(EmbeddedResourceReader.ReadInt32(5768), TriState), CType(EmbeddedResourceReader.ReadInt32(5772), TriState))
    End Sub

    Private Sub SaveInstanceOnClose(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' While the form closes, _defaultInstance is set to CurrentFrmMovimientos.Value.
        _defaultInstance = CurrentFrmMovimientos.Value
    End Sub

    Private Sub InitializeForm(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initial data is loaded before any locale-based visibility is applied.
        CargarDatosIniciales()

        ' This list lacks the comparison with pooled string 929 that LoadStockActual's lists
        ' contain, so editing one list leaves the other unchanged.
        If Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(735), EmbeddedResourceReader.ReadInt32(5776) <> 0) = EmbeddedResourceReader.ReadInt32(5780) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(769)) Or
            Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(794), EmbeddedResourceReader.ReadInt32(5784) <> 0) = EmbeddedResourceReader.ReadInt32(5788) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(815)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(891)) Or
            AppState.CurrentLocale.Contains(StringPool.GetString(876)) Then
            cmdTraspasos.Visible = EmbeddedResourceReader.ReadInt32(5792) <> 0
            cmdDevConsumo.Visible = EmbeddedResourceReader.ReadInt32(5796) <> 0
            cmdBajaConsumo.Visible = EmbeddedResourceReader.ReadInt32(5800) <> 0
        End If

        ' An exact comparison with one locale string decides this visibility. ShowHelp repeats the
        ' same comparison to decide whether to pick a specific help path.
        If Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(13478), EmbeddedResourceReader.ReadInt32(5804) <> 0) = EmbeddedResourceReader.ReadInt32(5808) Then
            cmd_Ayuda.Visible = EmbeddedResourceReader.ReadInt32(5812) <> 0
        Else
            cmd_Ayuda.Visible = EmbeddedResourceReader.ReadInt32(5816) <> 0
        End If
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        ' It stays empty for all other locales, so AbrirAyuda then gets an empty path plus the
        ' derived file path.
        Dim rutaAyuda As String = ""
        If Operators.CompareString(AppState.CurrentLocale, StringPool.GetString(13478), EmbeddedResourceReader.ReadInt32(5820) <> 0) = EmbeddedResourceReader.ReadInt32(5824) Then
            ' _consumoInterno chooses between the two help paths.
            If _consumoInterno Then
                rutaAyuda = StringPool.GetString(13501)
            Else
                rutaAyuda = StringPool.GetString(13588)
            End If
        End If

        ' The second argument joins StartupPath, a fixed fragment, the lowercased title with a
        ' pooled substring removed, and a suffix. Replace's start, count and compare mode come
        ' from resources, and a start above 1 also drops the title's leading characters.
        AppState.Resizer.AbrirAyuda(rutaAyuda, Application.StartupPath & StringPool.GetString(13675) & LCase(Replace(lblTitulo.Text, StringPool.GetString(10433), "", EmbeddedResourceReader.ReadInt32(5828), EmbeddedResourceReader.ReadInt32(5832), CType(EmbeddedResourceReader.ReadInt32(5836), CompareMethod))) & StringPool.GetString(13692))
    End Sub

End Class
