Imports PanelTactil
Imports Utilidades.ConexionBD
Imports System.Data.OleDb
Imports Core

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form


#Region "  Proveedores"

    ''' <summary>
    ''' Builds the query in stages: a base query picked by locale, an optional filter clause picked
    ''' by FiltroBusqueda, an optional clause for two values of _currentMode, and a closing suffix.
    ''' It then fills and binds the grid.
    ''' </summary>
    Private Sub LoadStockGrid(ByVal FiltroBusqueda As String, ByVal ValorFiltro As Object)
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim SqlBusq As String = StringPool.GetString(17247)

        ' The later locale check overrides this one, so the four-locale group wins when both
        ' checks match.
        If AppState.CurrentLocale.Contains(StringPool.GetString(815)) Then SqlBusq = StringPool.GetString(18635)
        If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then SqlBusq = StringPool.GetString(20339)

        ' Doubling single quotes keeps the text inside its SQL literal, so O'Neil becomes O''Neil.
        ' The two numeric cases below append ValorFiltro itself instead.
        Dim ValorSql As String = Convert.ToString(ValorFiltro).Replace("'", "''")

        Select Case FiltroBusqueda
            Case StringPool.GetString(4399)
                SqlBusq = SqlBusq & StringPool.GetString(22525) & ValorSql & StringPool.GetString(22582)
            Case StringPool.GetString(5261)
                If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
                    ' For the four-locale group, the whole query is replaced rather than extended,
                    ' so the locale base chosen above is discarded. The escaped value is inserted
                    ' four times.
                    SqlBusq = StringPool.GetString(22587) & ValorSql & StringPool.GetString(24999) & StringPool.GetString(25002) & ValorSql & StringPool.GetString(24999) & StringPool.GetString(25109) & ValorSql & StringPool.GetString(24999) & StringPool.GetString(25190) & ValorSql & StringPool.GetString(25279)
                Else
                    ' Other locales also start a fresh query here instead of extending the locale
                    ' base. The escaped value is inserted three times.
                    SqlBusq = StringPool.GetString(25284)
                    SqlBusq = SqlBusq & StringPool.GetString(26840) & ValorSql & StringPool.GetString(24999) & StringPool.GetString(25002) & ValorSql & StringPool.GetString(26915) & ValorSql & StringPool.GetString(25279)
                End If
            Case StringPool.GetString(22491)
                ' CLng throws on a non-numeric ValorFiltro. The clause is added only when the
                ' number exceeds the embedded threshold, and the same holds for the next case.
                If CLng(ValorFiltro) > EmbeddedResourceReader.ReadInt32(13068) Then SqlBusq = SqlBusq & StringPool.GetString(26986) & ValorFiltro
            Case StringPool.GetString(22510)
                If CLng(ValorFiltro) > EmbeddedResourceReader.ReadInt32(13072) Then SqlBusq = SqlBusq & StringPool.GetString(27039) & ValorFiltro
        End Select

        If _currentMode = EmbeddedResourceReader.ReadInt32(13076) Or _currentMode = EmbeddedResourceReader.ReadInt32(13080) Then
            ' Chooses between two fragments according to whether the query built so far contains a
            ' marker fragment. The choice therefore depends on which filter branch ran above.
            If SqlBusq.Contains(StringPool.GetString(34126)) Then
                SqlBusq &= StringPool.GetString(34137)
            Else
                SqlBusq &= StringPool.GetString(34194)
            End If
        End If

        ' The suffix is appended after every condition, so it always ends the statement.
        SqlBusq &= StringPool.GetString(34255)

        da = New OleDbDataAdapter(SqlBusq, AppState.MainConnection)

        ds.Reset()

        ' Fill opens the connection itself if it is closed, creates the "stock" table and returns
        ' the number of rows loaded.
        Dim cRows As Integer = da.Fill(ds, "stock")
        grid_Stock.DataSource = (ds.Tables("stock"))
        ' Clears the selection so that no row appears selected after rebinding.
        grid_Stock.ClearSelection()

        ' Only in the four-locale group, each row with a non-null value in the checked column gets
        ' Descripcion overwritten with Seccion, or with an embedded integer when Seccion is null.
        If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
            For Each x As DataGridViewRow In grid_Stock.Rows
                If IsDBNull(x.Cells(StringPool.GetString(34335)).Value) = False Then
                    If IsDBNull(x.Cells("Seccion").Value) = False Then
                        x.Cells("Descripcion").Value = x.Cells("Seccion").Value
                    Else
                        x.Cells("Descripcion").Value = EmbeddedResourceReader.ReadInt32(13092)
                    End If
                End If
            Next
        End If

    End Sub

    Private Sub LoadProviderPanels()
        Dim cNumCol As Integer = EmbeddedResourceReader.ReadInt32(13120)
        Dim lObjetoPanel As New List(Of Object)
        Dim drt As DataTableReader

        drt = _database.ConsultaBD_DataTableReader(StringPool.GetString(34365))

        objpanel_Prov = New PanelTactil.ObjetoPanel
        ' The colour index is the counter modulo an embedded value, so colours from GetButtonColor
        ' cycle as cNumCol advances.
        Dim x As Integer = cNumCol Mod EmbeddedResourceReader.ReadInt32(13124)
        objpanel_Prov.VisibleLabel = EmbeddedResourceReader.ReadInt32(13128) <> 0
        objpanel_Prov.ColorBoton = GetButtonColor(x)
        objpanel_Prov.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Prov.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
        objpanel_Prov.FuenteTextoBoton = New Font("Letter Gothic Std", EmbeddedResourceReader.ReadSingle(13140), FontStyle.Regular)
        objpanel_Prov.TextoBoton = "<Todos>"
        objpanel_Prov.Anchor = AnchorStyles.Left
        objpanel_Prov.Valor = String.Empty
        objpanel_Prov.ColorMarcoBoton = _buttonBorderColor
        AddHandler objpanel_Prov.ClickBoton, AddressOf OnDetailButtonClick

        lObjetoPanel.Add(objpanel_Prov)
        cNumCol += 1

        While drt.Read()
            objpanel_Prov = New PanelTactil.ObjetoPanel
            objpanel_Prov.VisibleLabel = EmbeddedResourceReader.ReadInt32(13156) <> 0
            ' A non-empty stored colour is converted with CInt to an ARGB colour, and its alpha is
            ' then replaced by an embedded value through FromArgb(alpha, baseColor). A non-numeric
            ' value throws.
            If drt(StringPool.GetString(5376)).ToString.Length > 0 Then
                objpanel_Prov.ColorBoton = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(13164), System.Drawing.Color.FromArgb(CInt(drt(StringPool.GetString(5376)))))
            Else
                x = cNumCol Mod EmbeddedResourceReader.ReadInt32(13168)
                objpanel_Prov.ColorBoton = GetButtonColor(x)
            End If

            objpanel_Prov.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Prov.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objpanel_Prov.FuenteTextoBoton = New Font("Letter Gothic Std", EmbeddedResourceReader.ReadSingle(13180), FontStyle.Regular)
            objpanel_Prov.TextoBoton = CStr(drt(StringPool.GetString(4399)))
            objpanel_Prov.Anchor = AnchorStyles.Left
            Dim c As New InventoryRow(drt(StringPool.GetString(5261)).ToString, drt(StringPool.GetString(4399)).ToString, drt(StringPool.GetString(27548)).ToString, drt(StringPool.GetString(27561)).ToString, drt(StringPool.GetString(27572)).ToString)
            objpanel_Prov.Valor = c
            objpanel_Prov.ColorMarcoBoton = _buttonBorderColor
            AddHandler objpanel_Prov.ClickBoton, AddressOf OnDetailButtonClick

            lObjetoPanel.Add(objpanel_Prov)
            cNumCol = cNumCol + EmbeddedResourceReader.ReadInt32(13192)
        End While

        drt.Close()

        Dim xx As New MonthCalendar

        panelProveedor.MostrarLista(lObjetoPanel)

    End Sub

#End Region
    ''' <summary>
    ''' Enter searches and Escape clears. Other keys pass through, since e.Handled is never set.
    ''' </summary>
    Private Sub OnCodeKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Select Case e.KeyChar
            Case Convert.ToChar(Keys.Enter)
                OnSearchClick(sender, EventArgs.Empty)
            Case Convert.ToChar(Keys.Escape)
                ClearCodeText(sender, EventArgs.Empty)
        End Select

    End Sub

    Private Sub ClearCodeText(sender As Object, e As EventArgs) Handles cmdLimpiarCodigo.Click
        txtCodigo.Text = ""
    End Sub

    Private Sub OnSearchClick(sender As Object, e As EventArgs) Handles cmdBuscarCodigo.Click
        ' Passes the raw text, and LoadStockGrid escapes its quotes.
        LoadStockGrid(StringPool.GetString(5261), txtCodigo.Text)
    End Sub

    ''' <summary>
    ''' This handler and the next one show exactly one of the two panels.
    ''' </summary>
    Private Sub cmdSecciones_Click(sender As Object, e As EventArgs) Handles cmdSecciones.Click
        panelSeccion.Visible = True
        panelProveedor.Visible = False
    End Sub

    Private Sub cmdProveedor_Click(sender As Object, e As EventArgs) Handles cmdProveedor.Click
        panelSeccion.Visible = False
        panelProveedor.Visible = True
    End Sub

End Class
