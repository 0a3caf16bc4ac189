' Saves a product row to the local database, looks up an employee code, handles colour picking for
' several controls, removes a product and reloads the grid, runs a product search, and builds the
' supplier button panel. SaveLocalProduct assembles one field string from the text boxes, the
' current date and ObtenerCodEmpleado, then hands it to Insert_BD_Local. LoadProviderPanels gives
' panelProveedores a leading button plus one button per supplier row, and every button raises
' FilterBySupplier. UpdateAndReloadProducts and OnSearchClick both finish by reloading or
' repositioning grid_Productos and then calling MostrarProducto, so the detail fields follow the
' grid. Literal text and numbers come from StringTable and IntConstants lookups.
Imports System.Data.OleDb
Imports TypeAccess
Imports Utilidades

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' precio is filled from txtCoste and cantidad from txtCI, and only when the text is longer
    ''' than the threshold constant. Each assignment converts the text to Double implicitly, so text
    ''' that is not numeric throws here.
    ''' </summary>
    Private Sub SaveLocalProduct()
        Dim cantidad As Double = IntConstants.GetDouble(2164), coste As Double = IntConstants.GetDouble(2172)
        Dim idempleado As Long = ObtenerCodEmpleado()

        Dim elem_crear As String = ""
        Dim precio As Double = IntConstants.GetDouble(2180)

        If txtCoste.Text.Length > IntConstants.GetInt32(2188) Then precio = txtCoste.Text
        If txtCI.Text.Length > IntConstants.GetInt32(2192) Then cantidad = txtCI.Text
        ' Every field is added as a name, its value and the same closing string from entry 2462.
        ' The values are joined as they stand, from the text boxes, the current product id and the
        ' short date in the current culture.
        elem_crear = elem_crear & StringTable.GetString(2447) & _currentProductId.ToString & StringTable.GetString(2462)
        elem_crear = elem_crear & StringTable.GetString(2494) & txtnombre.Text & StringTable.GetString(2462)
        elem_crear = elem_crear & StringTable.GetString(3424) & IntConstants.GetInt32(2196) & StringTable.GetString(2462)
        elem_crear = elem_crear & StringTable.GetString(3435) & precio & StringTable.GetString(2462)
        elem_crear = elem_crear & StringTable.GetString(3448) & Date.Now.ToShortDateString & StringTable.GetString(2462)
        elem_crear = elem_crear & StringTable.GetString(3461) & idempleado.ToString & StringTable.GetString(2462)

        ' For the record kinds tested here, cantidad and the stock go in as Doubles, and CDbl
        ' throws on stock text that is not numeric. Other kinds use Val, which reads only the
        ' leading numeric part: "12abc" gives 12 and "abc" gives 0.
        If _recordKind = StringTable.GetString(1000) Or _recordKind = StringTable.GetString(976) Or _recordKind.Contains(StringTable.GetString(1021)) Or _recordKind.Contains(StringTable.GetString(777)) Then
            elem_crear = elem_crear & StringTable.GetString(3480) & cantidad & StringTable.GetString(2462)
        Else
            elem_crear = elem_crear & StringTable.GetString(3480) & Val(cantidad) & StringTable.GetString(2462)
        End If
        If _recordKind = StringTable.GetString(1000) Or _recordKind = StringTable.GetString(976) Or _recordKind.Contains(StringTable.GetString(1021)) Or _recordKind.Contains(StringTable.GetString(777)) Then
            elem_crear = elem_crear & StringTable.GetString(3509) & CDbl(txtStock.Text) & StringTable.GetString(2462)
        Else
            elem_crear = elem_crear & StringTable.GetString(3509) & Val(txtStock.Text) & StringTable.GetString(2462)
        End If

        _dbConnection.Insert_BD_Local(StringTable.GetString(3528), elem_crear, _languageCode, _isLanguageChanged, "")

    End Sub

    ''' <summary>
    ''' Returns the employee code as a String, which SaveLocalProduct converts back to Long. The
    ''' query text embeds _employeeFilterStart and _barcodeText. With no row the initial constant is
    ''' returned. A null column gives a different constant.
    ''' </summary>
    Public Function ObtenerCodEmpleado() As String
        Dim codemp As Long = IntConstants.GetInt32(2232)
        Dim dtr_empleado As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(StringTable.GetString(3557) & _employeeFilterStart & _barcodeText & StringTable.GetString(3082))
        If dtr_empleado.Read Then codemp = IIf(IsDBNull(dtr_empleado(StringTable.GetString(3678))), IntConstants.GetInt32(2236), dtr_empleado(StringTable.GetString(3678)))
        dtr_empleado.Close()
        Return codemp
    End Function

    ''' <summary>
    ''' One handler serves four controls. CallByName sets two properties by name on whichever
    ''' control raised the click, so every sender must expose both of them. picImagen.Tag and
    ''' lblEjemploColor are updated whichever control was clicked. The colour is stored as ToArgb
    ''' text, for example "-16777216" for black.
    ''' </summary>
    Private Sub OnPickColorClick(sender As Object, e As EventArgs) Handles picImagen.Click, picColorTPV.Click, lblEjemploColor.Click, picImagenTPV.Click
        Dim DialogoColor As New ColorDialog
        Dim texto As String
        If DialogoColor.ShowDialog = IntConstants.GetInt32(2240) Then
            texto = CStr(DialogoColor.Color.ToArgb)
            If texto.Length > IntConstants.GetInt32(2244) Then
                If ValidaRGBColorTexto(texto) Then
                    picImagen.Tag = texto
                    CallByName(sender, StringTable.GetString(3695), CallType.Set, texto)
                    CallByName(sender, StringTable.GetString(2243), CallType.Set, DialogoColor.Color)
                    lblEjemploColor.BackColor = DialogoColor.Color
                    ' Pending changes are flagged only when the form allows modification and
                    ' change tracking is on, as in the other field handlers.
                    If _canModify Then If _changeMode Then ModoCambios()
                Else
                    MsgBox(StringTable.GetString(3702), CType(IntConstants.GetInt32(2264), MsgBoxStyle), StringTable.GetString(3848))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the current product by id, deletes the rows tied to that id, and then reloads the
    ''' grid. The reload has to come after both database calls so the grid shows the result, and
    ''' MostrarProducto then refreshes the detail fields from the reloaded grid.
    ''' </summary>
    Private Sub UpdateAndReloadProducts()
        Dim elem_Modif As String
        elem_Modif = StringTable.GetString(3893) & IntConstants.GetInt32(2268) & StringTable.GetString(2462)
        _dbConnection.Update_BD_Local(StringTable.GetString(2994), elem_Modif, _languageCode, _isLanguageChanged, StringTable.GetString(3032) & _currentProductId.ToString, IntConstants.GetInt32(2272) <> 0, StringTable.GetString(3908), "", "", _selectedId)
        _dbConnection.Delete_BD_Local(StringTable.GetString(3911), _languageCode, _isLanguageChanged, StringTable.GetString(3956) & _currentProductId.ToString)
        _mainForm.cargarGridProductos(_accessConnection, grid_Productos, _bindingSource, IntConstants.GetInt32(2276) <> 0, IntConstants.GetInt32(2280) <> 0, IntConstants.GetInt32(2284) <> 0, IntConstants.GetInt32(2288) <> 0, IntConstants.GetInt32(2292) <> 0)
        MostrarProducto()
    End Sub

    ''' <summary>
    ''' When the returned filter differs from the comparison string, the grid filter is cleared
    ''' first so the target row can be found. The filter is then split on the same separator used in
    ''' SaveLocalProduct, and two of its parts locate the row.
    ''' </summary>
    Private Sub OnSearchClick(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim buscador As New Buscar.Productos
        Dim filtro As String = buscador.Buscar(_accessConnection)

        If filtro <> StringTable.GetString(1224) Then
            _mainForm.Filtrar_DataGridView(StringTable.GetString(1224), StringTable.GetString(1224), _bindingSource, grid_Productos)
            Dim texto1 As String = Split(filtro, StringTable.GetString(2462), IntConstants.GetInt32(2304), CType(IntConstants.GetInt32(2308), CompareMethod))(IntConstants.GetInt32(2312))
            Dim texto2 As String = Split(filtro, StringTable.GetString(2462), IntConstants.GetInt32(2316), CType(IntConstants.GetInt32(2320), CompareMethod))(IntConstants.GetInt32(2324))
            _mainForm.BuscarEnGrid(texto1, texto2, StringTable.GetString(1128), StringTable.GetString(1549), grid_Productos)
            MostrarProducto()
        End If
    End Sub
    ''' <summary>
    ''' posicion advances by a constant for every button. This includes rows that supply their own
    ''' colour, so the GetSectionColor cycle stays aligned with button positions, as in
    ''' LoadSections.
    ''' </summary>
    Private Sub LoadProviderPanels()
        Dim posicion As Integer = IntConstants.GetInt32(2328)
        Dim lista_proveedores As New List(Of Object)
        Dim dtr_prov As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(StringTable.GetString(3975))
        ' objpanel_Prov is a form field that each New replaces. After this method it refers to the
        ' last button created.
        objpanel_Prov = New PanelTactil.ObjetoPanel
        Dim indiceColor As Integer = posicion Mod IntConstants.GetInt32(2332)
        objpanel_Prov.VisibleLabel = IntConstants.GetInt32(2336) <> 0
        objpanel_Prov.ColorBoton = GetSectionColor(indiceColor)
        objpanel_Prov.AlineacionTextoLabel = CType(IntConstants.GetInt32(2340), ContentAlignment)
        objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Prov.ColorMarcoBoton = _borderColor
        objpanel_Prov.ModoTamañoImagenPictureBox = CType(IntConstants.GetInt32(2344), PictureBoxSizeMode)
        objpanel_Prov.FuenteTextoBoton = New Font(StringTable.GetString(212), IntConstants.GetSingle(2348), CType(IntConstants.GetInt32(2352), FontStyle))
        objpanel_Prov.TextoBoton = StringTable.GetString(4187)
        CType(objpanel_Prov, Control).Anchor = CType(IntConstants.GetInt32(2356), AnchorStyles)
        objpanel_Prov.Valor = ObjectHolder.Object
        AddHandler objpanel_Prov.ClickBoton, AddressOf FilterBySupplier
        lista_proveedores.Add(objpanel_Prov)
        posicion += IntConstants.GetInt32(2360)
        While dtr_prov.Read
            objpanel_Prov = New PanelTactil.ObjetoPanel
            objpanel_Prov.VisibleLabel = IntConstants.GetInt32(2364) <> 0
            ' A colour column longer than the threshold is read as an integer ARGB value and given
            ' the alpha from constant 2372 by Color.FromArgb(alpha, color). Text that does not
            ' convert to an integer throws.
            If dtr_prov(StringTable.GetString(1521)).ToString.Length > IntConstants.GetInt32(2368) Then
                objpanel_Prov.ColorBoton = Color.FromArgb(IntConstants.GetInt32(2372), Color.FromArgb(CInt(dtr_prov(StringTable.GetString(1521)))))
            Else
                indiceColor = posicion Mod IntConstants.GetInt32(2376)
                objpanel_Prov.ColorBoton = GetSectionColor(indiceColor)
            End If
            objpanel_Prov.AlineacionTextoLabel = CType(IntConstants.GetInt32(2380), ContentAlignment)
            objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Prov.ColorMarcoBoton = _borderColor
            objpanel_Prov.ModoTamañoImagenPictureBox = CType(IntConstants.GetInt32(2384), PictureBoxSizeMode)
            objpanel_Prov.FuenteTextoBoton = New Font(StringTable.GetString(212), IntConstants.GetSingle(2388), CType(IntConstants.GetInt32(2392), FontStyle))
            objpanel_Prov.TextoBoton = CStr(dtr_prov(StringTable.GetString(931)))
            CType(objpanel_Prov, Control).Anchor = CType(IntConstants.GetInt32(2396), AnchorStyles)

            ' FilterItem holds five columns of the row. FilterBySupplier reads its CodigoCabys and
            ' Descripcion.
            Dim datos_prov As New FilterItem(dtr_prov(StringTable.GetString(1128)).ToString, dtr_prov(StringTable.GetString(931)).ToString, dtr_prov(StringTable.GetString(1446)).ToString, dtr_prov(StringTable.GetString(1510)).ToString, dtr_prov(StringTable.GetString(1141)).ToString)
            objpanel_Prov.Valor = datos_prov
            AddHandler objpanel_Prov.ClickBoton, AddressOf FilterBySupplier
            lista_proveedores.Add(objpanel_Prov)
            posicion += IntConstants.GetInt32(2400)
        End While

        ' The whole list is passed in one call, after all rows have been read.
        panelProveedores.MostrarLista(lista_proveedores)

    End Sub


End Class
