' Handles the product form's edit and barcode workflow: new-item mode, control visibility by
' action, the add-barcode frame, grid row selection, and the recover and search dialogs. Shared
' fields such as _currentAction, _isEditing and _autoSaveEnabled link the handlers.
' HandleAddItemClick sets _currentAction, and ModoCambios later reads it to choose which info
' labels to show. Most visibility and enabled states come from IntConstants lookups compared with
' zero, and most text and keys come from StringTable lookups.
Imports TypeAccess

Partial Public Class frm_ProductoTexTallaColor
    Inherits Form

    Public Sub ModoCambios()
        ' Each flag is true when its table lookup is nonzero; fm_boton is placed at a table-given
        ' top and aligned horizontally with cmdPrimero.
        btMuestraPrecios.Visible = IntConstants.GetInt(32412) <> 0
        btMuestraStock.Visible = IntConstants.GetInt(32416) <> 0
        fm_boton.Top = IntConstants.GetInt(32420)
        fm_boton.Left = cmdPrimero.Left
        fm_boton.Visible = IntConstants.GetInt(32424) <> 0
        Panel1.Visible = IntConstants.GetInt(32428) <> 0
        lblMensajeEliminar.Visible = IntConstants.GetInt(32432) <> 0

        ' A blank action is first replaced by a table string; the two checks after this can then
        ' overwrite the labels set here if that string matches one of their entries.
        If _currentAction = "" Then
            _currentAction = StringTable.GetString(2262)
            lblInfoEliminacion.Visible = IntConstants.GetInt(32444) <> 0
            lblInfoModificacion.Visible = IntConstants.GetInt(32448) <> 0
            lblInfoNuevo.Visible = IntConstants.GetInt(32452) <> 0
        End If
        ' This entry is the same one HandleAddItemClick stores in _currentAction, so this block
        ' sets the labels for new-item mode.
        If _currentAction = StringTable.GetString(2188) Then
            lblInfoEliminacion.Visible = IntConstants.GetInt(32464) <> 0
            lblInfoModificacion.Visible = IntConstants.GetInt(32468) <> 0
            lblInfoNuevo.Visible = IntConstants.GetInt(32472) <> 0
        End If
        If _currentAction = StringTable.GetString(2281) Then
            lblInfoEliminacion.Visible = IntConstants.GetInt(32484) <> 0
            lblInfoModificacion.Visible = IntConstants.GetInt(32488) <> 0
            lblInfoNuevo.Visible = IntConstants.GetInt(32492) <> 0
        End If
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs)
        ' ApplyPermissionVisibility redisplays the product before _isEditing is recomputed from
        ' the color helper's restriction check for this form's name.
        ApplyPermissionVisibility()
        _isEditing = _colorHelper.ObtenerRestriccionModificar(Me.Name)
    End Sub
    Private Sub ApplyPermissionVisibility()
        btMuestraPrecios.Visible = IntConstants.GetInt(32496) <> 0
        btMuestraStock.Visible = IntConstants.GetInt(32500) <> 0
        fm_boton.Visible = IntConstants.GetInt(32504) <> 0
        Panel1.Visible = IntConstants.GetInt(32508) <> 0
        txtCodigoBarras.Visible = IntConstants.GetInt(32512) <> 0
        Label5.Visible = IntConstants.GetInt(32516) <> 0
        MostrarProducto()
        ' The timer is switched last, after MostrarProducto has filled the controls.
        tmrPasos.Enabled = IntConstants.GetInt(32520) <> 0
    End Sub


    '''''''''''''''''''''''''
    '''''codigos de barras
    Private Sub ShowNewCodeFrame()
        ' The frame's position is the sum of frHijo's and Panel1's offsets, which puts it over
        ' Panel1 when Panel1's coordinates are relative to frHijo.
        fr_NuevoCodigo.Top = frHijo.Top + Panel1.Top
        fr_NuevoCodigo.Left = frHijo.Left + Panel1.Left
        fr_NuevoCodigo.Visible = IntConstants.GetInt(32524) <> 0
        ' ResetLayout later sets these same three controls again from its own table lookups.
        frHijo.Enabled = IntConstants.GetInt(32528) <> 0
        fr_botones.Enabled = IntConstants.GetInt(32532) <> 0
        txtNuevoCodigo.Text = ""
        ' The product name is copied so the frame shows which product receives the new code.
        lblProducto.Text = txtnombre.Text
        txtNuevoCodigo.Focus()
    End Sub
    Private Sub HandleNewCodeClick(sender As Object, e As EventArgs)
        ShowNewCodeFrame()
    End Sub
    Private Sub ApplyFocusColor(sender As Object, e As EventArgs)
        ' CallByName sets a property named by a table string on whichever control raised the
        ' event, late-bound, so one handler serves any control type; a sender without that
        ' property fails at run time.
        CallByName(sender, StringTable.GetString(2243), CallType.Let, _colorHelper.ObtenerColor_Foco)
    End Sub
    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs)
        CallByName(sender, StringTable.GetString(2243), CallType.Let, _colorHelper.ObtenercolorTextBox)
    End Sub
    Private Sub RefreshModeOnShow(sender As Object, e As EventArgs)
        ' ModoCambios is rerun only when both _isEditing and _autoSaveEnabled are true.
        If _isEditing Then
            If _autoSaveEnabled Then
                ModoCambios()
            End If
        End If
    End Sub
    Private Sub ResetLayout(sender As Object, e As EventArgs)
        fr_NuevoCodigo.Visible = IntConstants.GetInt(32552) <> 0
        frHijo.Enabled = IntConstants.GetInt(32556) <> 0
        fr_botones.Enabled = IntConstants.GetInt(32560) <> 0
        MostrarProducto()
    End Sub
    Private Sub ApplyFocusColorOnEnter(sender As Object, e As EventArgs)
        CallByName(sender, StringTable.GetString(2243), CallType.Let, _colorHelper.ObtenerColor_Foco)
    End Sub
    Private Sub HandleBarcodeKeyPress(sender As Object, e As KeyPressEventArgs)
        ' Only a key whose character code equals the table value runs the check; other keys are
        ' typed normally.
        If Asc(e.KeyChar) = IntConstants.GetInt(32572) Then
            Dim intcod As Long = _mainForm.ExisteCodigo(_database, txtNuevoCodigo.Text, _productId)
            ' When the lookup result equals the table value, the code is added and the box cleared
            ' for the next entry; otherwise Str, which puts a leading space before non-negative
            ' numbers, turns the result into text for the product-name lookup in the message.
            If intcod = IntConstants.GetInt(32576) Then
                _mainForm.AñadirCodigoBarras(_database, _accessConnection, txtNuevoCodigo.Text, _productId, grid_Codigos, _localSource, _isDirty)
                txtNuevoCodigo.Text = ""
            Else
                MsgBox(StringTable.GetString(2298) & _mainForm.obtenernomProdXCodigo(_database, Str(intcod)), CType(IntConstants.GetInt(32580), MsgBoxStyle), StringTable.GetString(2411))
            End If
        End If
    End Sub
    Private Sub ApplyTextBoxColorOnLeave(sender As Object, e As EventArgs)
        CallByName(sender, StringTable.GetString(2243), CallType.Let, _colorHelper.ObtenercolorTextBox)
    End Sub
    Private Sub txtCodigoBarras_Click(sender As Object, e As EventArgs)
        ShowNewCodeFrame()
    End Sub
    'FIN ANHADIR CODIGOS DE BARRAS

    Private Sub HandleGridCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' An empty grid exits before any row is indexed.
        If grid_Productos.RowCount = 0 Then Exit Sub
        Dim linea As Long = e.RowIndex
        ' A header click reports RowIndex -1; the index is replaced by a table-given row when it
        ' is below one table bound or when its in-range test, turned into 1 or 0, equals another
        ' table value.
        If linea < IntConstants.GetInt(32592) Or If(linea < grid_Productos.Rows.Count, 1, 0) = IntConstants.GetInt(32596) Then
            linea = IntConstants.GetInt(32600)
        End If
        ' Clearing the selection before setting CurrentCell drops any earlier selection, and
        ' Refresh repaints before MostrarProducto runs.
        grid_Productos.ClearSelection()
        grid_Productos.CurrentCell = grid_Productos.Rows(CInt(linea)).Cells(StringTable.GetString(2142))
        grid_Productos.Refresh()
        MostrarProducto()
    End Sub
    Private Sub HandleRecoverClick(sender As Object, e As EventArgs)
        Dim tipoLicencia As String = CStr(_licenseHelper.ObtenerTipoLic())
        ' A license type matching this entry opens the modal frmModCaducado and skips recovery
        ' entirely.
        If tipoLicencia = StringTable.GetString(2444) Then
            Dim caducado As New Avisos.frmModCaducado(_accessConnection, _companyName, _currentBarcode, _resizeHelper, _licenseFile)
            caducado.ShowDialog()
        Else
            Dim recuperarproductos As String
            Dim rProd As New Recuperar.Productos
            recuperarproductos = rProd.Recuperar(_accessConnection)
            ' When the dialog's result differs from the table entry, the grid is reloaded with
            ' five table flags. The result is then split on a table separator, and the pieces at
            ' two table indexes locate the row; fewer pieces than those indexes would throw.
            If recuperarproductos <> StringTable.GetString(1224) Then
                _mainForm.cargarGridProductos(_accessConnection, grid_Productos, _productBindingSource, IntConstants.GetInt(32620) <> 0, IntConstants.GetInt(32624) <> 0, IntConstants.GetInt(32628) <> 0, IntConstants.GetInt(32632) <> 0, IntConstants.GetInt(32636) <> 0)
                Dim txt1 As String = Split(recuperarproductos, StringTable.GetString(2462))(IntConstants.GetInt(32648))
                Dim txt2 As String = Split(recuperarproductos, StringTable.GetString(2462))(IntConstants.GetInt(32660))

                _mainForm.BuscarEnGrid(txt1, txt2, StringTable.GetString(1128), StringTable.GetString(1549), grid_Productos)
                MostrarProducto()
            End If
        End If
    End Sub
    Private Sub HandleAddItemClick(sender As Object, e As EventArgs)
        ' The Boolean limit check is turned into 1 or 0 and compared with a table value; any other
        ' result opens the limit warning instead.
        If If(_licenseHelper.ComprobarLimiteItems(StringTable.GetString(2169)), 1, 0) = IntConstants.GetInt(32664) Then
            _currentAction = StringTable.GetString(2188)
            _isEditing = IntConstants.GetInt(32668) <> 0
            lblMensajeEliminar.Visible = IntConstants.GetInt(32672) <> 0
            ResetFormFields()
            ' darcodigo runs after ResetFormFields, so the assigned code replaces the text the
            ' reset puts in txtcodigo.
            _mainForm.darcodigo(_database, _productId, txtcodigo)
            txtCodigoBarras.Visible = IntConstants.GetInt(32676) <> 0
            Label5.Visible = IntConstants.GetInt(32680) <> 0
            txtnombre.Focus()
        Else
            Dim ant As New Avisos.frmAvisoLimite(_accessConnection, _companyName, _currentBarcode, _resizeHelper, _licenseFile, StringTable.GetString(2169))
            ant.ShowDialog()
        End If
    End Sub
    Private Sub ResetFormFields()
        txtnombre.Text = ""
        cbMarca.SelectedIndex = IntConstants.GetInt(32684)
        ' The season combo is reset only when the uppercased database path contains one of four
        ' table strings; otherwise it keeps its selection.
        If _databasePath.ToUpper().Contains(StringTable.GetString(18896)) Or _databasePath.ToUpper().Contains(StringTable.GetString(18917)) Or _databasePath.ToUpper().Contains(StringTable.GetString(18932)) Or _databasePath.ToUpper().Contains(StringTable.GetString(11147)) Then
            cbTemporada.SelectedIndex = IntConstants.GetInt(32688)
        End If
        txtCodProveedor.Text = ""
        txtCodigoBarras.Text = ""
        txtcodigo.Text = StringTable.GetString(1206)
        picColor.BackColor = Color.Transparent
        picColor.Tag = ""
        picImagen.Image = ImageHolder.Image
        picImagen.Tag = ""
        chMostrarEnCaja.Checked = IntConstants.GetInt(32692) <> 0
        lblNomProveedor.Text = StringTable.GetString(22823)
        lblNomProveedor.Tag = StringTable.GetString(1224)
        lblNomSeccion.Text = StringTable.GetString(22870)
        lblNomSeccion.Tag = StringTable.GetString(1224)
        ' Both lists are emptied and redrawn in their panels, and _colorEntries is cleared, so no
        ' sizes or colors carry over from the previous product.
        RefreshAssignedColors()
        RefreshAssignedSizes()
        _colorEntries.Clear()
        frTallas.Visible = IntConstants.GetInt(32696) <> 0
        frColores.Visible = IntConstants.GetInt(32700) <> 0
        frPrecios.Visible = IntConstants.GetInt(32704) <> 0
        Panel1.Visible = IntConstants.GetInt(32708) <> 0
        ' The reset ends by moving the step sequence to a table-given step.
        SetActiveStep(IntConstants.GetInt(32712))
    End Sub

    Private Sub RefreshAssignedSizes()
        _assignedSizes.Clear()
        ' The same list object is passed after clearing, so the panel displays an empty list.
        panelTallasAsignadas.MostrarLista(_assignedSizes)
    End Sub

    Private Sub RefreshAssignedColors()
        _assignedColors.Clear()
        panelColoresAsignados.MostrarLista(_assignedColors)
    End Sub

    Private Sub HandleSearchClick(sender As Object, e As EventArgs)
        Dim buscarAnt As String
        Dim anterior As New Buscar.ProductosTextil_TallaColor
        buscarAnt = anterior.Buscar(_accessConnection)
        If buscarAnt <> StringTable.GetString(1224) Then
            ' The grid filter is reapplied with table strings before the search, then the split
            ' result's two table-indexed pieces are handed to BuscarEnGrid as in the recovery
            ' handler.
            _mainForm.Filtrar_DataGridView(StringTable.GetString(1224), StringTable.GetString(1224), _productBindingSource, grid_Productos)
            Dim codigoantiguo As String = Split(buscarAnt, StringTable.GetString(2462))(IntConstants.GetInt(32732))
            Dim nombreantiguo As String = Split(buscarAnt, StringTable.GetString(2462))(IntConstants.GetInt(32744))

            Dim buscar1 As Boolean = _mainForm.BuscarEnGrid(codigoantiguo, nombreantiguo, StringTable.GetString(1128), StringTable.GetString(1549), grid_Productos)
            MostrarProducto()
        End If
    End Sub

End Class
