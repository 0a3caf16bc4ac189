' Manages the services grid and its sections on the main form. Section buttons are built from a
' database query, and choosing one filters the services grid or records the section for
' maintenance. The search and recover dialogs each return a separator-delimited field string, and
' two fields from it are matched against the grid with BuscarEnGrid before MostrarServicio shows
' the result. A picked color is stored as text in picImagen.Tag. The handlers share
' _currentFilter, _bindingSource and the section labels' Text and Tag.
Imports System.Windows
Imports Utilidades.Utilidades
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports App.Holders

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False at once when the first search text is empty or the grid has no rows. With no
    ''' column name, every cell's formatted text is scanned and the first row holding the text is
    ''' selected; this path ends without a Return, so the Function yields its default False. With a
    ''' column name, only that column's raw value is tested, and Columna2, when given, must also
    ''' contain the second text. The first match then becomes the current row and True is returned.
    ''' </summary>
    Public Function BuscarEnGrid(ByVal TextoABuscar As String, ByVal TextoABuscar2 As String, ByVal Columna As String, ByVal Columna2 As String, ByRef grid As DataGridView) As Boolean
        Dim txtBuscar As String
        Dim txtBuscar2 As String
        txtBuscar = TextoABuscar
        txtBuscar2 = TextoABuscar2

        If txtBuscar = String.Empty Then
            Return False
        ElseIf grid.RowCount = 0 Then
            Return False
        End If
        grid.ClearSelection()
        If Columna = String.Empty Then
            ''Esto es para que deje buscar tambien por nombre corto
            Dim index = From row As DataGridViewRow In grid.Rows.Cast(Of DataGridViewRow)()
                        From cell As DataGridViewCell In row.Cells
                        Where cell.FormattedValue.ToString().Contains(txtBuscar)
                        Select row
            If index.Any() Then
                ' Matching is by substring, so searching "12" also hits a row showing "123", and
                ' only the first hit in grid order is selected.
                grid.Rows(index.FirstOrDefault().Index).Selected = True
            End If

        Else
            ''Esto buscara en el id que no es visible [pues vamos a buscar por numero de servicios]
            Dim index As IEnumerable(Of DataGridViewRow)
            If Columna2 = String.Empty Then
                index = From row As DataGridViewRow In grid.Rows.Cast(Of DataGridViewRow)()
                        Where row.Cells(Columna).Value.ToString.Contains(txtBuscar)
                        Select row
            Else
                index = From row As DataGridViewRow In grid.Rows.Cast(Of DataGridViewRow)()
                        Where row.Cells(Columna).Value.ToString.Contains(txtBuscar) AndAlso row.Cells(Columna2).Value.ToString.Contains(txtBuscar2)
                        Select row
            End If

            If index.Any() Then
                ' Making a cell of the matched row the CurrentCell makes that row current and
                ' scrolls it into view; the cell taken is the one in column GribNumElementos.
                grid.ClearSelection()
                'SE HAN DADO PROBLEMAS CON LA SELECCION DE ELEMENTOS DEL DATAGRIDVIEW
                'POR LO QUE HE SUSTUTUIDO .SELECTED POR .CURRENTCELL, SEGUN RECOMENDACIONES EN 
                'http://www.codeproject.com/Questions/869119/Warning-on-calling-Rows-n-Selectedtrue-does-not-sel
                grid.CurrentCell = grid.Rows(index.FirstOrDefault().Index).Cells(GribNumElementos)

                ' True is returned only on this path, after a matching row has been made current.
                grid.Refresh()
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Clicking either the sample label or the picture opens the same color picker.
    ''' </summary>
    Private Sub OnColorButtonClick(sender As Object, e As EventArgs) Handles lblEjemploColor.Click, picImagen.Click
        PickColor()

    End Sub

    Private Sub PickColor()
        Dim dlg_Color As New ColorDialog
        Dim strColor As String
        Dim result = dlg_Color.ShowDialog() ' allows you to change selected color here

        If result = Windows.Forms.DialogResult.OK Then ' OK, not cancel / dismiss

            ' ToArgb gives a signed Integer that is stored as its decimal text, for example opaque
            ' red becomes "-65536"; CrearObjetoPanel turns text in this form back into a color
            ' with CInt.
            strColor = dlg_Color.Color.ToArgb

            If strColor.Length > 0 Then

                picImagen.Tag = strColor
                picImagen.BackColor = dlg_Color.Color
                ' The form switches to change mode only when changes are allowed and the second
                ' editing flag is set; otherwise only the preview color and Tag change.
                If _canModify Then
                    If _isEditing2 Then
                        ModoCambios()
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds the stored-procedure call text and hands it to Update_BD_Local with a CATEGORIA
    ''' filter on _lastRecordId. The grid is then reloaded before MostrarServicio runs, so the
    ''' service shown reflects the saved data.
    ''' </summary>
    Private Sub SaveService()
        Dim strSQL As String
        strSQL = "EXECUTE P_PasarServiciosACeses '" & IntConstants.GetValue(1052) & "','" & "" & "'"
        _dbConnection.Update_BD_Local(TablaServicios, strSQL, _storeName, _migration, "CATEGORIA=" & _lastRecordId, SinFiltro, CStr(IntConstants.GetValue(1060)), "", "", _currentRecordId)
        cargarGridServicios()
        MostrarServicio()

    End Sub

    Private Sub OnSearchClick(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim x As New Buscar.Servicios
        Dim CadenaCampos As String
        Dim Pos_Param_Buscar As Integer
        Dim ParamBuscar As String
        CadenaCampos = x.Buscar(_oleDbConnection)
        ' "" is returned when the search dialog produced no record, and then nothing is filtered
        ' or selected.
        If CadenaCampos <> "" Then
            ' Applies the same filter used by the all-sections button, so the searched row can be
            ' found whatever section was selected before.
            Pos_Param_Buscar = Filtrar_DataGridView(CadFiltroServicios, _bindingSource, grid_Servicios)
            ' Both search values come from fixed positions in the returned field string, so the
            ' dialog must return at least as many separated fields as the larger of the two column
            ' indexes.
            ParamBuscar = Split(CadenaCampos, CadCaracterSeparador)(NumColumnaFiltrado)
            Dim Parambuscar2 As String
            Parambuscar2 = Split(CadenaCampos, CadCaracterSeparador)(NumColumnaFiltrado2)
            BuscarEnGrid(ParamBuscar, Parambuscar2, GribNumComprobantes, GribId, grid_Servicios)
            MostrarServicio()

        End If

    End Sub

    ''' <summary>
    ''' Builds two button lists, each in query order. The filter panel starts with an all-services
    ''' button whose Valor is the ObjectHolder.Item marker. Each section row then adds one filter
    ''' button and one maintenance button. The counter i advances after every button so that
    ''' sections without a stored color cycle through the zoom frame colors.
    ''' </summary>
    Private Sub LoadSectionPanels()
        Dim i As Integer = IntConstants.GetValue(1096)
        Dim listaSecciones As New List(Of Object)
        Dim listaSeccionesMto As New List(Of Object)
        Dim lector As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(StringConstants.GetText(2641))

        'BOTON PARA MOSTRAR TODAS LAS SECCIONES
        objpanel_Secc = New PanelTactil.ObjetoPanel
        Dim indiceColor As Integer = i Mod IntConstants.GetValue(1100)
        objpanel_Secc.VisibleLabel = CBool(IntConstants.GetValue(1104))
        objpanel_Secc.ColorBoton = GetZoomButtonColor(indiceColor)
        objpanel_Secc.ColorMarcoBoton = _borderColor
        objpanel_Secc.AlineacionTextoLabel = CType(IntConstants.GetValue(1108), ContentAlignment)
        objpanel_Secc.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Secc.ModoTamañoImagenPictureBox = CType(IntConstants.GetValue(1112), PictureBoxSizeMode)
        objpanel_Secc.FuenteTextoBoton = New Font(StringConstants.GetText(2845), IntConstants.GetSingle(1116), CType(IntConstants.GetValue(1120), FontStyle))
        objpanel_Secc.TextoBoton = StringConstants.GetText(2860)
        objpanel_Secc.Anchor = CType(IntConstants.GetValue(1124), AnchorStyles)
        ' The click handlers test for this marker by reference to tell the all-services button
        ' from a section button.
        objpanel_Secc.Valor = ObjectHolder.Item
        AddHandler objpanel_Secc.ClickBoton, AddressOf OnSectionPanelClick
        listaSecciones.Add(objpanel_Secc)
        i = i + IntConstants.GetValue(1128)

        Dim seccion As SectionRow
        While lector.Read()
            ' All five fields of the section are read as text, so a database null becomes an empty
            ' string rather than failing.
            seccion = New SectionRow(lector(GribNumComprobantes).ToString(), lector(StringConstants.GetText(1142)).ToString(), lector(StringConstants.GetText(1344)).ToString(), lector(StringConstants.GetText(1322)).ToString(), lector(StringConstants.GetText(1115)).ToString())
            objpanel_Secc = New PanelTactil.ObjetoPanel
            objpanel_Secc_Mto = New PanelTactil.ObjetoPanel
            objpanel_Secc = CrearObjetoPanel(seccion, i, IntConstants.GetValue(1132))
            ' The maintenance button uses a shifted color index and its own font size, so it can
            ' differ in color and size from the filter button of the same section.
            objpanel_Secc_Mto = CrearObjetoPanel(seccion, i - IntConstants.GetValue(1136), IntConstants.GetValue(1140))
            objpanel_Secc.ColorMarcoBoton = _borderColor
            objpanel_Secc_Mto.ColorMarcoBoton = _borderColor
            AddHandler objpanel_Secc.ClickBoton, AddressOf OnSectionPanelClick
            AddHandler objpanel_Secc_Mto.ClickBoton, AddressOf OnSectionMaintenancePanelClick
            listaSecciones.Add(objpanel_Secc)
            listaSeccionesMto.Add(objpanel_Secc_Mto)
            i = i + IntConstants.GetValue(1144)
        End While
        ' Both panels are filled only after every row has been read.
        panelSecciones.MostrarLista(listaSecciones)
        panelSeccionesMto.MostrarLista(listaSeccionesMto)
    End Sub

    ''' <summary>
    ''' valor must be a SectionRow, or the CType fails with InvalidCastException. A color text
    ''' longer than the configured length is parsed as a signed ARGB integer; shorter text,
    ''' including empty, falls back to a zoom color chosen by i modulo the cycle size.
    ''' </summary>
    Public Function CrearObjetoPanel(ByVal valor As Object, ByVal i As Integer, ByVal tamLetra As Integer) As PanelTactil.ObjetoPanel
        Dim indiceColor As Integer
        Dim panel As New PanelTactil.ObjetoPanel
        Dim seccion As SectionRow = CType(valor, SectionRow)
        panel = New PanelTactil.ObjetoPanel
        panel.VisibleLabel = CBool(IntConstants.GetValue(1148))
        If seccion.ColorSeccion.Length > IntConstants.GetValue(1152) Then
            ' This FromArgb overload keeps the section's RGB and replaces only its alpha with the
            ' configured value.
            panel.ColorBoton = Color.FromArgb(IntConstants.GetValue(1156), Color.FromArgb(CInt(seccion.ColorSeccion)))
        Else
            indiceColor = i Mod IntConstants.GetValue(1160)
            panel.ColorBoton = GetZoomButtonColor(indiceColor)
        End If
        panel.AlineacionTextoLabel = CType(IntConstants.GetValue(1164), ContentAlignment)
        panel.ColorLetraLabel = lblTitulo.ForeColor
        panel.ModoTamañoImagenPictureBox = CType(IntConstants.GetValue(1168), PictureBoxSizeMode)
        panel.FuenteTextoBoton = New Font(StringConstants.GetText(2845), tamLetra, CType(IntConstants.GetValue(1172), FontStyle))
        panel.TextoBoton = seccion.Nombre
        panel.Anchor = CType(IntConstants.GetValue(1176), AnchorStyles)
        panel.Valor = seccion
        Return panel
    End Function

    ''' <summary>
    ''' Maps a color index to the back color of one of four zoom frames. Any index matching no case
    ''' leaves colorBoton at its default, Color.Empty.
    ''' </summary>
    Private Function GetZoomButtonColor(ByVal valor As Object) As Color
        Dim colorBoton As Color
        Select Case valor
            Case IntConstants.GetValue(1180)
                colorBoton = fr_Zoom4.BackColor
            Case IntConstants.GetValue(1188)
                colorBoton = fr_Zoom3.BackColor
            Case IntConstants.GetValue(1196)
                colorBoton = fr_Zoom2.BackColor
            Case IntConstants.GetValue(1204)
                colorBoton = fr_Zoom1.BackColor
        End Select
        Return colorBoton
    End Function

    ''' <summary>
    ''' The all-services button restores the base filter and clears the section label, while a
    ''' section button filters by that section's Id. The filter is kept in _currentFilter so later
    ''' code can reapply it.
    ''' </summary>
    Private Sub OnSectionPanelClick(ByVal sender As Object, ByVal objeto As Object)
        Dim panel As New PanelTactil.ObjetoPanel
        panel = CType(objeto, PanelTactil.ObjetoPanel)
        Dim filtro As String
        If panel.Valor Is ObjectHolder.Item Then
            filtro = CadFiltroServicios
            lblSeccion.Text = ""
        Else
            Dim seccion As SectionRow = CType(panel.Valor, SectionRow)
            filtro = seccion.Id
            lblSeccion.Text = seccion.Nombre
        End If
        _currentFilter = filtro
        Filtrar_DataGridView(_currentFilter, _bindingSource, grid_Servicios)
    End Sub

    ''' <summary>
    ''' Only records the chosen section in the label's Text and Tag; the services grid is not
    ''' filtered here.
    ''' </summary>
    Private Sub OnSectionMaintenancePanelClick(ByVal sender As Object, ByVal objeto As Object)
        Dim panel As New PanelTactil.ObjetoPanel
        panel = CType(objeto, PanelTactil.ObjetoPanel)
        If panel.Valor Is ObjectHolder.Item Then
            lblSeccionSeleccionada.Text = ""
            lblSeccionSeleccionada.Tag = CadFiltroServicios
        Else
            Dim seccion As SectionRow = CType(panel.Valor, SectionRow)
            lblSeccionSeleccionada.Tag = seccion.Id
            lblSeccionSeleccionada.Text = seccion.Nombre
        End If
    End Sub

    Private Sub OnRecoverClick(sender As Object, e As EventArgs) Handles cmdRecuperar.Click
        Dim x As New Recuperar.Servicios
        Dim CadenaCampos As String
        Dim ParamBuscar As String
        CadenaCampos = x.Recuperar(_oleDbConnection)
        ' The recover dialog signals that nothing was recovered with "NO". In every other case the
        ' grid is reloaded first, so the recovered record is present when it is searched for.
        If CadenaCampos <> "NO" Then
            cargarGridServicios()
            ParamBuscar = Split(CadenaCampos, CadCaracterSeparador)(NumColumnaFiltrado)
            Dim Parambuscar2 As String
            Parambuscar2 = Split(CadenaCampos, CadCaracterSeparador)(NumColumnaFiltrado2)
            BuscarEnGrid(ParamBuscar, Parambuscar2, GribNumComprobantes, GribId, grid_Servicios)
            MostrarServicio()
        End If
    End Sub

End Class
