' Handles moving through the product grid and adding, editing and saving products. The navigation
' handlers set the grid's current cell to a computed row and then call MostrarProducto. The add,
' edit and change paths all write the mode string _currentAction, and OnSaveClick reads it to
' choose between guardar_datos and UpdateAndReloadProducts. The flags _canModify and _changeMode
' decide whether text edits call ModoCambios. Cancelling or a successful save restores the view
' layout through ApplyViewMode and reloads _canModify from _colorPalette.
Imports Utilidades
Imports System.Data.OleDb
Imports TypeAccess
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the grid has more rows than the threshold in the constant table. The
    ''' target index comes either from a fixed table value or from the current index minus a table
    ''' offset.
    ''' </summary>
    Private Sub MoveToPreviousRow(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        If grid_Productos.RowCount > IntConstants.c436e23e632df4be7bb944aba621bcdbb(1336) Then
            Dim fila As Long
            ' This is a reference comparison with Is, so it is true only when CurrentRow is that
            ' same held object, not an equal-looking row.
            If grid_Productos.CurrentRow Is DataGridViewRowHolder.DataGridViewRow Then
                fila = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1340)
            Else
                fila = grid_Productos.CurrentRow.Index - IntConstants.c436e23e632df4be7bb944aba621bcdbb(1344)
                ' Clamps the decremented index at a lower bound so the move cannot step past it
                ' before Rows() is indexed.
                If fila < IntConstants.c436e23e632df4be7bb944aba621bcdbb(1348) Then fila = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1352)
            End If
            grid_Productos.ClearSelection()
            ' CInt narrows the Long index. Every navigation handler here picks the cell by the
            ' same StringTable column key and follows the same order: clear the selection, set
            ' CurrentCell, refresh, then MostrarProducto.
            grid_Productos.CurrentCell = grid_Productos.Rows(CInt(fila)).Cells(StringTable.c66c9eee658244878be2a5997a234f30d(2142))
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    ''' <summary>
    ''' Guarded by a row-count threshold, then jumps straight to a fixed row index taken from the
    ''' constant table.
    ''' </summary>
    Private Sub MoveToFirstRow(sender As Object, e As EventArgs) Handles cmdPrimero.Click
        If grid_Productos.RowCount > IntConstants.c436e23e632df4be7bb944aba621bcdbb(1356) Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(IntConstants.c436e23e632df4be7bb944aba621bcdbb(1360)).Cells(StringTable.c66c9eee658244878be2a5997a234f30d(2142))
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    Private Sub SelectClickedRow(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Productos.CellClick
        If grid_Productos.RowCount = 0 Then Exit Sub
        Dim fila As Long = e.RowIndex
        ' DataGridView reports a negative RowIndex for header clicks. The bound test is folded
        ' into 1 or 0 and compared with a table value, and any index failing either test is
        ' replaced with a fixed one before Rows() is indexed.
        If fila < IntConstants.c436e23e632df4be7bb944aba621bcdbb(1364) Or (If(fila < grid_Productos.Rows.Count, 1, 0) = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1368)) Then fila = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1372)
        grid_Productos.ClearSelection()
        grid_Productos.CurrentCell = grid_Productos.Rows(CInt(fila)).Cells(StringTable.c66c9eee658244878be2a5997a234f30d(2142))
        grid_Productos.Refresh()
        MostrarProducto()
    End Sub

    Private Sub OnAddProduct(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' The Boolean from ComprobarLimiteItems is turned into 1 or 0 and compared with a table
        ' value. The add path runs only on a match; otherwise a modal limit dialog is shown with
        ' the same key string.
        If If(_licensing.ComprobarLimiteItems(StringTable.c66c9eee658244878be2a5997a234f30d(2169)), 1, 0) = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1376) Then
            _canModify = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1380) <> 0
            lblMensajeEliminar.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1384) <> 0
            ' ClearFields must run before darcodigo because it overwrites txtcodigo.Text with the
            ' default string. Swapping the two would discard the generated code.
            ClearFields()
            _mainForm.darcodigo(_dbConnection, _currentProductId, txtcodigo)
            txtCodigoBarras.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1388) <> 0
            Label5.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1392) <> 0
            txtnombre.Focus()
            txtStock.ReadOnly = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1396) <> 0
            ' The same string is stored as the action and passed to the labels, so it matches the
            ' first case in both OnSaveClick and UpdateActionLabels.
            _currentAction = StringTable.c66c9eee658244878be2a5997a234f30d(2188)
            UpdateActionLabels(StringTable.c66c9eee658244878be2a5997a234f30d(2188))
        Else
            Dim aviso As New Avisos.frmAvisoLimite(_accessConnection, _employeeFilterStart, _barcodeText, _resizer, _appVersion, StringTable.c66c9eee658244878be2a5997a234f30d(2169))
            Dim resultado As DialogResult = aviso.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' First sets all three labels to table visibilities and stacks two of them on lblInfoAlta's
    ''' location, then adjusts only the one matching modo. Label keys can differ from the action
    ''' keys: ModoCambios stores one string in _currentAction but passes another here.
    ''' </summary>
    Private Sub UpdateActionLabels(modo As String)
        lblInfoAlta.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1400) <> 0
        lblInfoModificando.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1404) <> 0
        lblInfoEliminando.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1408) <> 0
        lblInfoModificando.Location = lblInfoAlta.Location
        lblInfoEliminando.Location = lblInfoAlta.Location
        Select Case modo
            Case StringTable.c66c9eee658244878be2a5997a234f30d(2188)
                lblInfoAlta.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1424) <> 0
            Case StringTable.c66c9eee658244878be2a5997a234f30d(2199)
                lblInfoModificando.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1428) <> 0
            Case StringTable.c66c9eee658244878be2a5997a234f30d(2222)
                lblInfoEliminando.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1432) <> 0
        End Select
    End Sub

    ''' <summary>
    ''' Several of these boxes are in UpdateMargin's Handles list. Each assignment can re-run
    ''' UpdateMargin, and with it ModoCambios, depending on _canModify and _changeMode at that
    ''' moment.
    ''' </summary>
    Private Sub ClearFields()
        txtnombre.Text = ""
        cbSeccion.SelectedIndex = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1436)
        cbProveedor.SelectedIndex = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1440)
        txtCodigoBarras.Text = ""
        txtcodigo.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtmargen.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtPrecio.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtCoste.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtEntrada.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtSalida.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtStockMinimo.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtStock.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtImpuesto.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        txtSegundoImpuesto.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        optI.Checked = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1444) <> 0
        optV.Checked = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1448) <> 0
        optA.Checked = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1452) <> 0
        picImagen.BackColor = Color.Transparent
        picImagen.Tag = ""
        chMostrarEnCaja.Checked = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1456) <> 0
        optUnidades.Checked = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1460) <> 0
        lblPos.Text = CStr(IntConstants.c436e23e632df4be7bb944aba621bcdbb(1464))
        ' The unit combo and price-per-measure box are reset only when _isCodeSearch is set.
        If _isCodeSearch Then
            cmbUnidad.SelectedIndex = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1468)
            txtPrecioXMedida.Text = StringTable.c66c9eee658244878be2a5997a234f30d(1206)
        End If
    End Sub

    ''' <summary>
    ''' Sets a property, named by a StringTable entry, through late binding, so the one handler
    ''' serves TextBox and ComboBox senders alike. CallByName raises MissingMemberException if the
    ''' runtime type lacks that property.
    ''' </summary>
    Private Sub ApplyFocusColor(sender As Object, e As EventArgs) Handles txtStockMinimo.GotFocus, txtSegundoImpuesto.GotFocus, cbProveedor.GotFocus, cbSeccion.GotFocus, txtStock.GotFocus, txtmargen.GotFocus, txtCoste.GotFocus, txtImpuesto.GotFocus, txtPrecio.GotFocus, txtnombre.GotFocus, txtcodigo.GotFocus, txtPrecioXMedida.GotFocus
        Dim control As Object = sender
        Dim propiedad As String = StringTable.c66c9eee658244878be2a5997a234f30d(2243)
        Dim valores As Object() = ObjectArrayFactory.CreateArray(IntConstants.c436e23e632df4be7bb944aba621bcdbb(1472))
        valores(IntConstants.c436e23e632df4be7bb944aba621bcdbb(1476)) = _colorPalette.ObtenerColor_Foco
        CallByName(control, propiedad, CallType.Let, valores)
    End Sub

    ''' <summary>
    ''' Counterpart for LostFocus over the same control list; it writes the palette's text-box color
    ''' back into the same property.
    ''' </summary>
    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs) Handles txtStockMinimo.LostFocus, txtSegundoImpuesto.LostFocus, cbProveedor.LostFocus, cbSeccion.LostFocus, txtStock.LostFocus, txtmargen.LostFocus, txtCoste.LostFocus, txtImpuesto.LostFocus, txtPrecio.LostFocus, txtnombre.LostFocus, txtcodigo.LostFocus, txtPrecioXMedida.LostFocus
        Dim control As Object = sender
        Dim propiedad As String = StringTable.c66c9eee658244878be2a5997a234f30d(2243)
        Dim valores As Object() = ObjectArrayFactory.CreateArray(IntConstants.c436e23e632df4be7bb944aba621bcdbb(1480))
        valores(IntConstants.c436e23e632df4be7bb944aba621bcdbb(1484)) = _colorPalette.ObtenercolorTextBox
        CallByName(control, propiedad, CallType.Let, valores)
    End Sub

    ''' <summary>
    ''' txtCoste is not in the Handles list, so editing the cost alone leaves the margin unchanged
    ''' until a listed box changes. Writing txtmargen re-enters this handler once, but the second
    ''' pass writes identical text, and TextChanged does not fire again.
    ''' </summary>
    Private Sub UpdateMargin(sender As Object, e As EventArgs) Handles txtStockMinimo.TextChanged, txtSegundoImpuesto.TextChanged, txtmargen.TextChanged, txtImpuesto.TextChanged, txtPrecio.TextChanged, txtnombre.TextChanged, txtcodigo.TextChanged, txtPrecioXMedida.TextChanged
        ' The margin is price minus cost, for example 12.50 - 8.00 = 4.50. It is recomputed only
        ' when both fields hold numeric text. Otherwise the margin is left as it is.
        If IsNumeric(txtCoste.Text) And IsNumeric(txtPrecio.Text) Then txtmargen.Text = FormatNumber(CDbl(txtPrecio.Text) - CDbl(txtCoste.Text), IntConstants.c436e23e632df4be7bb944aba621bcdbb(1504), IntConstants.c436e23e632df4be7bb944aba621bcdbb(1508), IntConstants.c436e23e632df4be7bb944aba621bcdbb(1512), IntConstants.c436e23e632df4be7bb944aba621bcdbb(1516))
        ' ModoCambios is called only when both flags are true, which can happen on every
        ' keystroke.
        If _canModify Then
            If _changeMode Then ModoCambios()
        End If
    End Sub

    ''' <summary>
    ''' Places fm_boton at a fixed top, aligned left with cmdPrimero. The action is set only while
    ''' _currentAction is empty, so repeated calls from UpdateMargin leave an add already in
    ''' progress as it is.
    ''' </summary>
    Public Sub ModoCambios()
        fm_boton.Top = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1520)
        fm_boton.Left = cmdPrimero.Left
        fm_boton.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1524) <> 0
        lblMensajeEliminar.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1528) <> 0
        If _currentAction = "" Then
            _currentAction = StringTable.c66c9eee658244878be2a5997a234f30d(2262)
            UpdateActionLabels(StringTable.c66c9eee658244878be2a5997a234f30d(2199))
        End If
    End Sub

    ''' <summary>
    ''' Repeats the post-save steps of the add path. _canModify is reloaded from _colorPalette,
    ''' keyed by this form's Name.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        txtStock.ReadOnly = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1568) <> 0
        ApplyViewMode()
        _canModify = _colorPalette.ObtenerRestriccionModificar(Me.Name)
    End Sub

    Private Sub ApplyViewMode()
        fm_boton.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1540) <> 0
        txtCodigoBarras.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1544) <> 0
        Label5.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1548) <> 0
        ' MostrarProducto runs last, so fields edited but not saved are replaced by the displayed
        ' product's data.
        MostrarProducto()
    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' ExisteCodigo runs before branching for every action, using the typed code and
        ' _currentProductId.
        Dim existente As Long = _mainForm.ExisteCodigo(_dbConnection, txtcodigo.Text, _currentProductId)
        Select Case _currentAction
            Case StringTable.c66c9eee658244878be2a5997a234f30d(2188)
                If existente = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1564) Then
                    ' The form leaves edit mode only when guardar_datos returns True; on failure
                    ' the fields and mode stay for correction.
                    If guardar_datos() Then
                        txtStock.ReadOnly = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1568) <> 0
                        ApplyViewMode()
                        _canModify = _colorPalette.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    ' Str adds a leading space for non-negative values, for example Str(42) gives
                    ' " 42", and that text is what obtenernomProdXCodigo receives.
                    Dim respuesta As MsgBoxResult = MsgBox(StringTable.c66c9eee658244878be2a5997a234f30d(2298) & _mainForm.obtenernomProdXCodigo(_dbConnection, Str(existente)), IntConstants.c436e23e632df4be7bb944aba621bcdbb(1572), StringTable.c66c9eee658244878be2a5997a234f30d(2411))
                End If
            ' Unlike the add case, a successful save here does not reset txtStock.ReadOnly or
            ' reload _canModify.
            Case StringTable.c66c9eee658244878be2a5997a234f30d(2262)
                If existente = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1576) Then
                    If guardar_datos() Then ApplyViewMode()
                Else
                    MsgBox(StringTable.c66c9eee658244878be2a5997a234f30d(2298) & _mainForm.obtenernomProdXCodigo(_dbConnection, Str(existente)), IntConstants.c436e23e632df4be7bb944aba621bcdbb(1580), StringTable.c66c9eee658244878be2a5997a234f30d(2411))
                End If
            ' This case ignores the ExisteCodigo result and always runs UpdateAndReloadProducts,
            ' then returns to view mode.
            Case StringTable.c66c9eee658244878be2a5997a234f30d(2281)
                UpdateAndReloadProducts()
                ApplyViewMode()
        End Select
    End Sub

    Private Sub OnEditClick(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' When the license type matches the StringTable value, a modal dialog is shown and the
        ' mode is left unchanged.
        Dim tipoLicencia As String = CStr(_licensing.ObtenerTipoLic())
        If tipoLicencia = StringTable.c66c9eee658244878be2a5997a234f30d(2444) Then
            Dim aviso As New Avisos.frmModCaducado(_accessConnection, _employeeFilterStart, _barcodeText, _resizer, _appVersion)
            Dim resultado As DialogResult = aviso.ShowDialog()
        Else
            ModoCambios()
            ' Assigned after ModoCambios, which may have stored its own action when _currentAction
            ' was empty; this value overrides it.
            _currentAction = StringTable.c66c9eee658244878be2a5997a234f30d(2281)
            UpdateActionLabels(StringTable.c66c9eee658244878be2a5997a234f30d(2222))
            ' Set last because ModoCambios also writes this label's visibility; this assignment is
            ' the one that remains.
            lblMensajeEliminar.Visible = IntConstants.c436e23e632df4be7bb944aba621bcdbb(1592) <> 0
        End If
    End Sub
End Class
