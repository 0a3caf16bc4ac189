' Drives browsing and editing of products on this form. The navigation buttons and grid clicks
' move the grid's current cell, then call MostrarProducto to show that row. The New, Delete and
' text-change handlers set the shared flags _canEdit, _isEditing and _filterText, and ModoCambios
' reveals the edit button panel and the ingredients panel. Accept branches on _filterText to save
' or delete. A successful save, a delete, or Cancel goes through ApplyVisibility, which hides the
' edit panels and redisplays the current product.
Imports System.Drawing.Drawing2D
Imports Utilidades

Partial Public Class frm_ProdElaborado

    Inherits System.Windows.Forms.Form

    Private Sub MoveToLast(sender As Object, e As EventArgs) Handles cmdUltimo.Click
        ' Guards against an empty grid, where Rows(RowCount - 1) would be out of range; with 5
        ' rows the last index is 4.
        If grid_Productos.RowCount > 0 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(grid_Productos.RowCount - 1).Cells("")
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    Private Sub MovePrevious(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        If grid_Productos.RowCount > 0 Then
            Dim fila As Long
            ' With no current row, navigation starts from the first row.
            If grid_Productos.CurrentRow Is Nothing Then
                fila = 0
            Else
                fila = grid_Productos.CurrentRow.Index - 1
                ' Clamps rather than wraps: from row 0, Index - 1 gives -1, which is reset to 0,
                ' so Previous stays on the first product.
                If fila < 0 Then fila = 0
            End If
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(CInt(fila)).Cells("")
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    Private Sub MoveToFirst(sender As Object, e As EventArgs) Handles cmdPrimero.Click
        If grid_Productos.RowCount > 0 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(0).Cells("")
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    Private Sub OnGridCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Productos.CellClick
        ' An empty grid has no row to select, so the click is ignored.
        If grid_Productos.RowCount = 0 Then Exit Sub
        Dim fila As Long = e.RowIndex
        ' A click on a column header reports RowIndex -1, and that index, like any index past the
        ' last row, falls back to row 0, so the first product is shown.
        If fila < 0 Or (fila < grid_Productos.Rows.Count) = False Then fila = 0
        grid_Productos.ClearSelection()
        grid_Productos.CurrentCell = grid_Productos.Rows(CInt(fila)).Cells("")
        grid_Productos.Refresh()
        MostrarProducto()
    End Sub

    Private Sub AddNewProduct(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        If _utilities.ComprobarLimiteItems("") Then
            _canEdit = True
            lblMensajeEliminar.Visible = False
            ' Fields are cleared before darcodigo writes the new code into txtcodigo, so the
            ' generated code is not wiped.
            ClearFormFields()
            _mainForm.darcodigo(_database, _currentCode, txtcodigo)
            txtCodigoBarras.Visible = True
            Label5.Visible = True
            txtnombre.Focus()
            ' _filterText records the mode that SaveProduct later branches on.
            _filterText = ""
        Else
            ' When the item limit check fails, the limit warning is shown modally and the form is
            ' left unchanged.
            Dim aviso As New Avisos.frmAvisoLimite(_dbConnection, _dataSource, _initialName, _resizer, _licenseKey, "")
            Dim resultado As DialogResult = aviso.ShowDialog()
        End If
    End Sub

    Private Sub ApplyFocusColor(sender As Object, e As EventArgs) Handles txtStockMinimo.GotFocus, txtSegundoImpuesto.GotFocus, txtImpuesto.GotFocus, txtPrecio.GotFocus, txtCoste.GotFocus, txtmargen.GotFocus, cbSeccion.GotFocus, txtCantidad.GotFocus, txtnombre.GotFocus, txtcodigo.GotFocus, txtBuscaNombre.GotFocus, txtBuscaCod.GotFocus
        ' CallByName sets the property by late binding on whichever control raised the event, so
        ' one handler serves both the text boxes and the combo box.
        CallByName(sender, "", CallType.Set, _colorizer.ObtenerColor_Foco)
    End Sub

    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs) Handles txtStockMinimo.LostFocus, txtSegundoImpuesto.LostFocus, txtImpuesto.LostFocus, txtPrecio.LostFocus, txtCoste.LostFocus, txtmargen.LostFocus, cbSeccion.LostFocus, txtCantidad.LostFocus, txtnombre.LostFocus, txtcodigo.LostFocus, txtBuscaNombre.LostFocus, txtBuscaCod.LostFocus
        CallByName(sender, "", CallType.Set, _colorizer.ObtenercolorTextBox)
    End Sub

    Private Sub UpdatePriceVisibility(sender As Object, e As EventArgs) Handles txtnombre.TextChanged, txtcodigo.TextChanged
        ' Both flags must be set before edit mode is entered or any panel is revealed.
        If _canEdit Then
            If _isEditing Then
                ModoCambios()
                ' The price panel appears only once name, code and section are all filled in.
                If txtnombre.Text.Length > 0 And txtcodigo.Text.Length > 0 And cbSeccion.SelectedIndex > -1 Then frPrecio.Visible = True
            End If
        End If
    End Sub

    Private Sub CalculateMargin(sender As Object, e As EventArgs) Handles txtSegundoImpuesto.TextChanged, txtImpuesto.TextChanged, txtPrecio.TextChanged, txtCoste.TextChanged, txtmargen.TextChanged
        ' Runs regardless of the flags; price 12.5 and cost 8 give "4.50". Setting txtmargen
        ' raises this handler again, but it computes the same text, so TextChanged does not fire a
        ' further time.
        If IsNumeric(txtCoste.Text) And IsNumeric(txtPrecio.Text) Then txtmargen.Text = FormatNumber(CDbl(txtPrecio.Text) - CDbl(txtCoste.Text), 2)
        If _canEdit Then
            If _isEditing Then
                ModoCambios()
                ' Characteristics and grid panels open only after both price and tax have text.
                If txtPrecio.Text.Length > 0 And txtImpuesto.Text.Length > 0 Then
                    frCaracteristicas.Visible = True
                    frGrids.Visible = True
                End If
            End If
        End If
    End Sub

    Public Sub ModoCambios()
        fm_boton.Top = 12
        fm_boton.Left = cmdPrimero.Left
        fm_boton.Visible = True
        lblMensajeEliminar.Visible = False
        frIngredientes.Visible = True
        ' The ingredients panel takes the grids panel's colour and is placed at the top-left
        ' corner, over the other content.
        frIngredientes.BackColor = frGrids.BackColor
        frIngredientes.Top = 12
        frIngredientes.Left = 12
        If _filterText = "" Then _filterText = ""
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ApplyVisibility()
        ' Edit permission is restored from the modify restriction stored for this form's name.
        _canEdit = _colorizer.ObtenerRestriccionModificar(Me.Name)
    End Sub

    Private Sub ApplyVisibility()
        fm_boton.Visible = False
        txtCodigoBarras.Visible = False
        Label5.Visible = False
        frIngredientes.Visible = False
        MostrarProducto()
    End Sub

    Private Sub SaveProduct(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' A nonzero result is treated as a conflicting product, whose name is then put into the
        ' warning message.
        Dim codigoExistente As Long = _mainForm.ExisteCodigo(_database, txtcodigo.Text, _currentCode)
        Select Case _filterText
            Case ""
                If codigoExistente = 0 Then
                    ' The edit panels close only when guardar_datos reports success; on failure
                    ' the form stays in edit mode.
                    If guardar_datos() Then
                        ApplyVisibility()
                        _canEdit = _colorizer.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    Dim respuesta As MsgBoxResult = MsgBox("" & _mainForm.obtenernomProdXCodigo(_database, Str(codigoExistente)), MsgBoxStyle.Exclamation, "")
                End If
            Case ""
                If codigoExistente = 0 Then
                    If guardar_datos() Then ApplyVisibility()
                Else
                    MsgBox("" & _mainForm.obtenernomProdXCodigo(_database, Str(codigoExistente)), MsgBoxStyle.Exclamation, "")
                End If
            Case ""
                ' The delete branch does not look at the code check.
                DeleteProducto()
                ApplyVisibility()
        End Select
    End Sub

    Private Sub StartEditing(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' The licence type is read before delete mode is entered; the expired-licence dialog
        ' blocks it.
        Dim tipoLicencia As String = CStr(_utilities.ObtenerTipoLic())
        If tipoLicencia = "" Then
            Dim aviso As New Avisos.frmModCaducado(_dbConnection, _dataSource, _initialName, _resizer, _licenseKey)
            aviso.ShowDialog()
        Else
            ModoCambios()
            _filterText = ""
            ' Made visible after ModoCambios, which hides this label.
            lblMensajeEliminar.Visible = True
        End If
    End Sub
End Class
