' Builds a touch panel of section buttons from a database query, reloads the stock grid when one
' is pressed, and copies a clicked grid row into the edit boxes. LoadSectionButtons creates a
' leading button whose Valor is Nothing, then one button per record, each carrying an
' InventoryEntry, and hands the whole list to panelSeccion in one call. Each button's click runs
' OnProductButtonClick, which passes either a fixed pooled string or the entry's Code to
' LoadStockGrid. OnStockGridCellClick fills the text boxes, sets _articleId and _captionText, and
' changes visibility based on AppState.CurrentLocale. Enter-style keys in the unit boxes then
' either move focus or call OnAcceptClicked.
Imports Core
Imports PanelTactil
Imports Utilidades

Partial Public Class frmStockBase

    Inherits System.Windows.Forms.Form


#Region ":: PROPIEDADES ::"
#End Region

#Region ":: CONTROLES ::"
#End Region

#Region ":: SECCIONES CON BOTONES ::"

#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código
    ''' <summary>
    ''' Buttons are collected in a list first, so the panel receives them all at once, with the
    ''' leading button first.
    ''' </summary>
    Private Sub LoadSectionButtons()

        ' max_Botones is a running counter, not a limit: each button adds to it, and Mod turns it
        ' into a palette index, so neighbouring buttons get different indices.
        Dim max_Botones As Integer = EmbeddedResourceReader.ReadInt32(13196)

        Dim lista As New List(Of Object)

        ' The reader is read forward once in the loop below and closed after it.
        Dim Reader_Familia As DataTableReader = _database.ConsultaBD_DataTableReader(StringPool.GetString(34577))

        'Boton todos los artículos
        objpanel_Secc = New ObjetoPanel
        ' The index is the counter Mod a resource divisor; for a counter of 5 and a divisor of 4,
        ' the index would be 1.
        Dim colorIndex As Integer = max_Botones Mod EmbeddedResourceReader.ReadInt32(13200)

        objpanel_Secc.VisibleLabel = EmbeddedResourceReader.ReadInt32(13204)
        objpanel_Secc.ColorBoton = GetButtonColor(colorIndex)
        objpanel_Secc.AlineacionTextoLabel = EmbeddedResourceReader.ReadInt32(13208)
        objpanel_Secc.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Secc.ModoTamañoImagenPictureBox = EmbeddedResourceReader.ReadInt32(13212)
        objpanel_Secc.FuenteTextoBoton = New Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(13216), CType(EmbeddedResourceReader.ReadInt32(13220), FontStyle))
        objpanel_Secc.TextoBoton = StringPool.GetString(34781)
        objpanel_Secc.ColorMarcoBoton = _buttonBorderColor
        objpanel_Secc.Anchor = EmbeddedResourceReader.ReadInt32(13224)
        ' Valor left as Nothing marks this button; OnProductButtonClick checks for Nothing and
        ' sends a fixed string instead of a section code.
        objpanel_Secc.Valor = Nothing
        AddHandler objpanel_Secc.ClickBoton, AddressOf OnProductButtonClick
        lista.Add(objpanel_Secc)
        ' The counter is advanced so the next button's index differs.
        max_Botones = max_Botones + EmbeddedResourceReader.ReadInt32(13228)

        Dim m As MonthCalendar

        While Reader_Familia.Read


            ' objpanel_Secc is a form field that is reassigned for each record; only the list
            ' keeps every button.
            objpanel_Secc = New ObjetoPanel

            objpanel_Secc.VisibleLabel = EmbeddedResourceReader.ReadInt32(13232)
            ' A color column longer than the threshold is used as a stored ARGB value, with its
            ' alpha replaced by a resource value. The value must convert to an Integer, or the
            ' conversion throws.
            If Reader_Familia.Item(StringPool.GetString(5376)).ToString.Length > EmbeddedResourceReader.ReadInt32(13236) Then
                objpanel_Secc.ColorBoton = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(13240), System.Drawing.Color.FromArgb(Reader_Familia.Item(StringPool.GetString(5376))))
            Else
                ' Otherwise the color falls back to the counter-based palette index.
                colorIndex = max_Botones Mod EmbeddedResourceReader.ReadInt32(13244)
                objpanel_Secc.ColorBoton = GetButtonColor(colorIndex)
            End If

            objpanel_Secc.AlineacionTextoLabel = EmbeddedResourceReader.ReadInt32(13248)
            objpanel_Secc.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Secc.ModoTamañoImagenPictureBox = EmbeddedResourceReader.ReadInt32(13252)
            objpanel_Secc.FuenteTextoBoton = New Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(13256), CType(EmbeddedResourceReader.ReadInt32(13260), FontStyle))
            objpanel_Secc.TextoBoton = Reader_Familia.Item(StringPool.GetString(4399))
            objpanel_Secc.ColorMarcoBoton = _buttonBorderColor
            objpanel_Secc.Anchor = EmbeddedResourceReader.ReadInt32(13264)

            ' Each column is turned into a string with ToString, so a DBNull column becomes an
            ' empty string rather than failing.
            Dim objSeccion As New InventoryEntry(Reader_Familia.Item(StringPool.GetString(5261)).ToString, Reader_Familia.Item(StringPool.GetString(4399)).ToString, Reader_Familia.Item(StringPool.GetString(27548)).ToString, Reader_Familia.Item(StringPool.GetString(27561)).ToString, Reader_Familia.Item(StringPool.GetString(27572)).ToString)
            objpanel_Secc.Valor = objSeccion

            AddHandler objpanel_Secc.ClickBoton, AddressOf OnProductButtonClick

            lista.Add(objpanel_Secc)
            max_Botones = max_Botones + EmbeddedResourceReader.ReadInt32(13268)
        End While
        Reader_Familia.Close()

        m = New MonthCalendar()

        ' The list shown here holds the leading button plus one button per record read.
        panelSeccion.MostrarLista(lista)
    End Sub
#Enable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código
#Enable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código

#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código

    ''' <summary>
    ''' The index is compared with four resource constants in order, and every matching case yields
    ''' AppState.Colorizer.ObtenercolorHijo. With no match, the uninitialized Color, which is
    ''' Color.Empty, is returned.
    ''' </summary>
    Private Function GetButtonColor(ByVal colorIndex As Object) As System.Drawing.Color
        Dim Color_Boton As System.Drawing.Color

        Select Case colorIndex

            Case EmbeddedResourceReader.ReadInt32(13272)
                Color_Boton = AppState.Colorizer.ObtenercolorHijo

            Case EmbeddedResourceReader.ReadInt32(13280)
                Color_Boton = AppState.Colorizer.ObtenercolorHijo

            Case EmbeddedResourceReader.ReadInt32(13288)
                Color_Boton = AppState.Colorizer.ObtenercolorHijo

            Case EmbeddedResourceReader.ReadInt32(13296)
                Color_Boton = AppState.Colorizer.ObtenercolorHijo

        End Select

        Return Color_Boton
    End Function
#Enable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código
#Enable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código

    ''' <summary>
    ''' The ObjetoPanel raising the click arrives in e rather than in EventArgs, so the cast below
    ''' throws if anything else is passed.
    ''' </summary>
    Private Sub OnProductButtonClick(ByVal sender As System.Object, ByVal e As System.Object)

        Dim objp As New ObjetoPanel

        objp = CType(e, ObjetoPanel)
        Dim inf As String

        ' A Nothing Valor identifies the leading button; any other value must be an
        ' InventoryEntry, or the cast throws.
        If objp.Valor Is Nothing Then
            inf = StringPool.GetString(3608)
        Else
            Dim s As InventoryEntry = CType(objp.Valor, InventoryEntry)
            inf = s.Code
        End If

        ' The pooled first argument separates this call from OnDetailButtonClick, which passes a
        ' different pooled string.
        LoadStockGrid(StringPool.GetString(22510), inf)


    End Sub

#End Region

#Region ":: GRIDS ::"


#Disable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' Same pattern as OnProductButtonClick, but Valor must be an InventoryRow. A button carrying
    ''' an InventoryEntry would fail the cast here.
    ''' </summary>
    Private Sub OnDetailButtonClick(ByVal sender As System.Object, ByVal e As System.Object)
        Dim objp As New ObjetoPanel
        objp = CType(e, ObjetoPanel)
        Dim fam As String
        If objp.Valor Is Nothing Then
            fam = StringPool.GetString(3608)
        Else
            Dim s As InventoryRow = CType(objp.Valor, InventoryRow)
            fam = s.Code
        End If
        LoadStockGrid(StringPool.GetString(22491), fam)
    End Sub
#Enable Warning IDE1006 ' Estilos de nombres

#Disable Warning IDE1006 ' Estilos de nombres
    Private Sub OnStockGridCellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Stock.CellClick

        ' DataGridView reports header clicks with RowIndex -1, so only indexes above the resource
        ' threshold are handled as data rows.
        If e.RowIndex > EmbeddedResourceReader.ReadInt32(13304) Then

            Dim fr As DataGridViewRow = grid_Stock.Rows(e.RowIndex)
            ' A description is looked up from the row's ID cell. If it is longer than the
            ' threshold it is shown; otherwise the value of another cell is used.
            Dim CodBarras As String = AppState.GetDescription(_database, fr.Cells(StringPool.GetString(27084)).Value)

            If CodBarras.Length > EmbeddedResourceReader.ReadInt32(13308) Then
                txtCodBarras.Text = CodBarras
            Else
                txtCodBarras.Text = fr.Cells(StringPool.GetString(33114)).Value
            End If

            txtNomProd.Text = fr.Cells(StringPool.GetString(4399)).Value
            txtProveedor.Text = fr.Cells(StringPool.GetString(33171)).Value ' Proveedor
            txtStocActual.Text = fr.Cells(StringPool.GetString(4792)).Value
            txtCoste.Text = fr.Cells(StringPool.GetString(4868)).Value
            ' Tag keeps the raw cost next to the displayed text, so a later branch can replace
            ' both together.
            txtCoste.Tag = fr.Cells(StringPool.GetString(4868)).Value
            txtPrecio.Text = fr.Cells(StringPool.GetString(33229)).Value
            text_Unidades.Text = StringPool.GetString(34792)
            txtObs.Text = ""

            ' IIf evaluates both branches each time; a DBNull cell is shown as the pooled default
            ' instead.
            txtStockCInt.Text = IIf(IsDBNull(fr.Cells(StringPool.GetString(33242)).Value), StringPool.GetString(34792), fr.Cells(StringPool.GetString(33242)).Value)
            txt_udCI.Text = StringPool.GetString(34792)

            frDatos.Visible = EmbeddedResourceReader.ReadInt32(13312)
            frBotones.Visible = EmbeddedResourceReader.ReadInt32(13316)

            ' The selected article's ID is kept in the form-level _articleId field.
            _articleId = fr.Cells(StringPool.GetString(27084)).Value

            ' Or evaluates every comparison. In the three listed modes the focus goes to txt_udCI,
            ' otherwise to text_Unidades.
            If _currentMode = EmbeddedResourceReader.ReadInt32(13320) Or _currentMode = EmbeddedResourceReader.ReadInt32(13324) Or _currentMode = EmbeddedResourceReader.ReadInt32(13328) Then
                Dim focu As Boolean = txt_udCI.Focus
            Else
                text_Unidades.Focus()
            End If

            ' The first locale test is an exact match and the rest are substring matches. Any hit
            ' changes the visibility of the internal-consumption controls.
            If AppState.CurrentLocale = StringPool.GetString(735) Or AppState.CurrentLocale.Contains(StringPool.GetString(769)) Or AppState.CurrentLocale.Contains(StringPool.GetString(794)) Or AppState.CurrentLocale.Contains(StringPool.GetString(815)) Or AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or AppState.CurrentLocale.Contains(StringPool.GetString(929)) Then
                txtStockCInt.Visible = EmbeddedResourceReader.ReadInt32(13340)
                txt_udCI.Visible = EmbeddedResourceReader.ReadInt32(13344)
                Label11.Visible = EmbeddedResourceReader.ReadInt32(13348)
                lbldevCi.Visible = EmbeddedResourceReader.ReadInt32(13352)
                lblTraspaso.Visible = EmbeddedResourceReader.ReadInt32(13356)
                Label10.Visible = EmbeddedResourceReader.ReadInt32(13360)
                frConsumoInterno.Visible = EmbeddedResourceReader.ReadInt32(13364)
            End If

            ' _captionText is reset on every row click, so a value from an earlier row cannot
            ' carry over when the locale test below fails.
            _captionText = EmbeddedResourceReader.ReadInt32(13368)

            If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Then
                _captionText = IIf(IsDBNull(fr.Cells(StringPool.GetString(34335)).Value), StringPool.GetString(3608), fr.Cells(StringPool.GetString(34335)).Value)

                ' The cell value is compared numerically with a Double through late-bound
                ' conversion. When it is above the threshold, cost, its Tag and price are all
                ' taken from alternate columns.
                If _captionText > EmbeddedResourceReader.ReadDouble(13372) Then
                    txtCoste.Tag = fr.Cells(StringPool.GetString(34795)).Value
                    txtCoste.Text = fr.Cells(StringPool.GetString(34795)).Value
                    txtPrecio.Text = fr.Cells(StringPool.GetString(34810)).Value
                End If
            End If

        End If

    End Sub
#Enable Warning IDE1006 ' Estilos de nombres


#End Region

#Disable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' sender is late-bound, so any control in the Handles list gets the focus color through its
    ''' BackColor property.
    ''' </summary>
    Private Sub ApplyFocusColor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    txtnombre.GotFocus, txt_udCI.GotFocus, _
    text_Unidades.GotFocus,
    txtObs.GotFocus, txtCoste.GotFocus, txtCodigo.GotFocus, txtPrecio.GotFocus
        Dim tbx As Object = sender

        tbx.BackColor = AppState.Colorizer.ObtenerColor_Foco
    End Sub
#Enable Warning IDE1006 ' Estilos de nombres


#Disable Warning IDE1006 ' Estilos de nombres
    Private Sub OnTextKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    text_Unidades.KeyPress, _
    txt_udCI.KeyPress

        ' The typed character is compared with a character built from a resource code.
        If e.KeyChar = Convert.ToChar(EmbeddedResourceReader.ReadInt32(13388)) Then

            ' And evaluates every operand, including the late-bound sender.name. When the mode,
            ' the box name and an exact locale all match, the key moves focus to txt_udCI instead
            ' of accepting.
            If (_currentMode = EmbeddedResourceReader.ReadInt32(13392) Or _currentMode = EmbeddedResourceReader.ReadInt32(13396)) And sender.name = StringPool.GetString(501) And (AppState.CurrentLocale = StringPool.GetString(34836) Or AppState.CurrentLocale = StringPool.GetString(34857) Or AppState.CurrentLocale = StringPool.GetString(34874) Or AppState.CurrentLocale = StringPool.GetString(34881) Or AppState.CurrentLocale = StringPool.GetString(34898)) Then

                txt_udCI.Focus()
            Else

                ' OnAcceptClicked receives this text box as sender and Nothing as its event
                ' arguments.
                OnAcceptClicked(sender, Nothing)
            End If
        Else
            Dim comprobacion As New Comprobaciones
            ' Any other key is passed through Comprobaciones.textoNumerico, and its return value
            ' replaces the typed character.
            e.KeyChar = comprobacion.textoNumerico(e.KeyChar, sender, EmbeddedResourceReader.ReadInt32(13448))
        End If


    End Sub
#Enable Warning IDE1006 ' Estilos de nombres

End Class
