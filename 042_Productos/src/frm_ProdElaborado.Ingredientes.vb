' Manages a product's barcodes and its ingredient list. Enter in the new-code box checks whether
' the code is already in use before it adds the code. Clicking an available ingredient opens a
' quantity panel. Accepting that panel appends a row to gridIngredientes, and clicking a row there
' removes it. GuardarIngredientes later rewrites the stored list from that grid. Most handlers
' call ModoCambios only when both _canEdit and _isEditing are set, so edits are flagged only in
' edit mode.
Imports System.Data.OleDb

Imports Utilidades
Imports Utilidades.Funciones

Partial Public Class frm_ProdElaborado
    Inherits System.Windows.Forms.Form

#Region "Nuevo Codigo"

    Private Sub NewCodeKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNuevoCodigo.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim descripCodigo As String
            ' A positive result is the product that already holds this code; that value is used to
            ' look up the product's name for the message.
            Dim codigoExiste As Long = _mainForm.ExisteCodigo(_database, txtNuevoCodigo.Text, _currentCode)

            If codigoExiste > 0 Then
                descripCodigo = _mainForm.obtenernomProdXCodigo(_database, Str(codigoExiste))
                MsgBox("El código ya está asignado a: " & descripCodigo, vbInformation, "Código de barras")
            Else
                ' The box is cleared only after a successful add, so a rejected code stays in
                ' place for correction.
                _mainForm.AñadirCodigoBarras(_database, _dbConnection, txtNuevoCodigo.Text, _currentCode, grid_Codigos, _barcodeTag, _isDirty)
                txtNuevoCodigo.Text = ""
            End If
        End If
    End Sub

#End Region

#Region "Recalcular margen Precio, Coste y Pct"
    Private Sub SetControlColor(sender As Object, e As System.EventArgs) Handles txtNuevoCodigo.LostFocus
        sender.BackColor = _colorizer.ObtenercolorTextBox()
    End Sub

    Private Sub UpdateMargin(sender As Object, e As System.EventArgs)
        If txtCoste.Text <> "" And txtPrecio.Text <> "" Then
            ' Margin is price minus cost. For example, 12.50 and 8 give "4.50", and with the
            ' parentheses option a loss of 3 shows as "(3.00)".
            txtmargen.Text = FormatNumber(CDbl(txtPrecio.Text) - CDbl(txtCoste.Text), 2, True, True, True)
            ' The nested single-line If runs ModoCambios only when both flags are true.
            If _canEdit Then If _isEditing Then ModoCambios()
        End If
    End Sub
#End Region

#Region "Recalcular PVP"
    Private Sub UpdatePriceVisibility2(sender As Object, e As System.EventArgs) Handles cbSeccion.SelectedIndexChanged
        If _canEdit Then
            If _isEditing Then
                ModoCambios()
                ' Index 0 of cbSeccion does not count as a chosen section. The price frame is only
                ' ever shown here and is never hidden again.
                If txtnombre.Text.Length > 0 And txtcodigo.Text.Length > 0 And cbSeccion.SelectedIndex > 0 Then
                    frPrecio.Visible = True
                End If
            End If
        End If
    End Sub

#End Region

#Region "Eventos gridIngDisponibles"
    Private Sub gridIngDisponibles_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridIngDisponibles.CellClick
        ' Header clicks give RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            Dim NuevoRegistro As Boolean = False

            If _canEdit Then
                NuevoRegistro = False
                If _isEditing Then
                    RefreshIngredientPanels()
                End If

            End If
        End If
    End Sub
    Private Sub RefreshIngredientPanels()

        lblMensajeEliminar.Visible = False
        ChildPanel.Enabled = True
        fr_botones.Visible = True

        ' Adds the offsets of the nested containers so that the bottom of frCantidad lines up with
        ' the bottom of grid_Productos and its left edge lines up with gridIngredientes.
        frCantidad.Top = ChildPanel.Top + frGrids.Top + grid_Productos.Top + grid_Productos.Height - frCantidad.Height
        frCantidad.Left = ChildPanel.Left + frGrids.Left + gridIngredientes.Left
        frCantidad.Visible = True

        ' Column 3 of the selected row holds the unit; a database null shows "Uds.".
        lblUnidades.Text = IIf(IsDBNull(gridIngDisponibles.Rows(gridIngDisponibles.CurrentRow.Index).Cells(3).Value), "Uds.", gridIngDisponibles.Rows(gridIngDisponibles.CurrentRow.Index).Cells(3).Value)

        txtCantidad.Text = "1"

        ' Clearing the search boxes fires their TextChanged filters with empty text.
        txtBuscaNombre.Text = ""
        txtBuscaCod.Text = ""

        ' Moving focus here means Enter reaches QuantityKeyPress and accepts the quantity.
        txtCantidad.Focus()
    End Sub
#End Region

#Region "txtCantidad"
    Private Sub AcceptQuantity(sender As System.Object, e As System.EventArgs) Handles cmdAceptarCantidad.Click
        lblMensajeEliminar.Visible = False
        ChildPanel.Enabled = True
        fr_botones.Visible = True
        ' The panel closes whatever was typed, but a row is added only for a non-empty quantity
        ' greater than zero.
        frCantidad.Visible = False

        If txtCantidad.Text.Length > 0 Then
            If txtCantidad.Text > 0 Then
                gridIngredientes.Rows.Add()

                ' Copies columns 2, 5 and 7 of the available row into columns 0, 4 and 6. Column 6
                ' is later saved as CodigoHijo. Accepting the same ingredient twice appends a
                ' second row.
                gridIngredientes.Rows(gridIngredientes.Rows.Count - 1).Cells(0).Value = gridIngDisponibles.Rows(gridIngDisponibles.CurrentRow.Index).Cells(2).Value
                gridIngredientes.Rows(gridIngredientes.Rows.Count - 1).Cells(4).Value = gridIngDisponibles.Rows(gridIngDisponibles.CurrentRow.Index).Cells(5).Value
                gridIngredientes.Rows(gridIngredientes.Rows.Count - 1).Cells(6).Value = gridIngDisponibles.Rows(gridIngDisponibles.CurrentRow.Index).Cells(7).Value
                gridIngredientes.Rows(gridIngredientes.Rows.Count - 1).Cells(1).Value = txtCantidad.Text
            End If
        End If
    End Sub

    Private Sub txtCantidad_TextChanged(sender As Object, e As System.EventArgs) Handles txtCantidad.TextChanged
    End Sub

    Private Sub txtNuevoCodigo_TextChanged(sender As Object, e As System.EventArgs) Handles txtNuevoCodigo.TextChanged
    End Sub
#End Region

#Region "Edicion"
    Private Sub QuantityKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSegundoImpuesto.KeyPress, txtImpuesto.KeyPress, txtPrecio.KeyPress, txtCoste.KeyPress, txtmargen.KeyPress, txtCantidad.KeyPress
        ' Enter in the quantity box does the same as the accept button. In every other box, and
        ' for every other key, the character is replaced by whatever textoNumerico returns.
        If sender.Name = "txtCantidad" And e.KeyChar = Chr(Keys.Return) Then
            AcceptQuantity(cmdAceptarCantidad, New EventArgs)
        Else
            'Validación de datos para Caja de texto numérica
            Dim oComprobaciones As New Comprobaciones
            If sender.Name = "txtCantidad" Then e.KeyChar = oComprobaciones.textoNumerico(e.KeyChar, sender, True) Else e.KeyChar = oComprobaciones.textoNumerico(e.KeyChar, sender, _currentIndex)
        End If
    End Sub
#End Region

    Public Sub GuardarIngredientes()
        ' The stored list is replaced wholesale: every row for this parent is deleted, then one
        ' row is inserted per grid row. An empty grid leaves the product with no ingredients.
        Dim SqlInsert As String = "DELETE FROM Ingredientes WHERE CodigoPadre=" & _currentCode
        _database.GrabacionBD(SqlInsert) 'Elimino todos los registros de ese ProdElaborado

        Dim i As Integer
        For i = 0 To gridIngredientes.Rows.Count - 1
            ' The quantity is parsed in the current culture and written in the invariant culture,
            ' so under a comma-decimal culture "1,5" is inserted as 1.5.
            SqlInsert = "INSERT INTO Ingredientes (CodigoPadre,CodigoHijo,Cantidad) VALUES (" & _currentCode & "," & (gridIngredientes.Rows(i).Cells(6).Value) & "," & CDbl(gridIngredientes.Rows(i).Cells(1).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            _database.GrabacionBD(SqlInsert)
        Next i
    End Sub

#Region "Eliminar ingredientes"

    Private Sub RemoveIngredient(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridIngredientes.CellClick
        Dim NuevoRegistro As Boolean = False

        If _canEdit Then
            NuevoRegistro = False
            ' Any click on a data cell removes the whole row. The removal is kept only in the grid
            ' until GuardarIngredientes runs.
            If _isEditing AndAlso e.RowIndex > -1 AndAlso gridIngredientes.CurrentRow IsNot Nothing Then
                gridIngredientes.Rows.Remove(gridIngredientes.CurrentRow)
                ModoCambios()
            End If
        End If
    End Sub

#End Region

#Region "Botones"
    Private Sub RequestChangeMode(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If _canEdit Then
            If _isEditing Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub ShowNextPosition(sender As System.Object, e As System.EventArgs) Handles bt_botonSig.Click
        ' Changing lblPos also fires lblPos_TextChanged, which flags the change in edit mode.
        lblPos.Text = Val(lblPos.Text) + 1
        bt_botonAnt.Visible = True
    End Sub

    Private Sub ShowPreviousPosition(sender As System.Object, e As System.EventArgs) Handles bt_botonAnt.Click
        lblPos.Text = Val(lblPos.Text) - 1
        ' Going from 1 to 0 hides the previous button; the next button shows it again.
        If Val(lblPos.Text) < 1 Then
            bt_botonAnt.Visible = False
        End If
    End Sub
#End Region

#Region "Cambios Modo"
    Private Sub lblPos_TextChanged(sender As System.Object, e As System.EventArgs) Handles lblPos.TextChanged
        If _canEdit Then
            If _isEditing Then
                ModoCambios()
            End If
        End If
    End Sub
    Private Sub grid_Codigos_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Codigos.CellClick
        ' The row-count check ensures there is a current row to read column 0 from.
        If grid_Codigos.RowCount > 0 Then
            Dim pos As New Point
            pos.Y = fr_NuevoCodigo_2.Top
            pos.X = fr_NuevoCodigo_2.Left
            Dim tam As Size = fr_NuevoCodigo_2.Size
            ' The dialog opens at the position and size of fr_NuevoCodigo_2 and is given the
            ' barcode from column 0 of the clicked row.
            Dim formCod As New frmEliminarCBarras(_dbConnection, pos, tam, _resizer, _colorizer, CStr(grid_Codigos.CurrentRow.Cells(0).Value))
            ' The barcode is removed only after the dialog confirms it.
            If formCod.ShowDialog() = DialogResult.OK Then
                _mainForm.EliminarCodigoBarras(_database, _dbConnection, CStr(grid_Codigos.CurrentRow.Cells(0).Value), _currentCode, grid_Codigos, _barcodeTag, _isDirty)
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Not wired by Handles here. It drops the stored reference to this form when the form closes.
    ''' </summary>
    Private Sub ResetActiveInstance(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
        'Si quiero que no vuelva a carga el formulario debo rellamar al formulario
        _activeInstance = Nothing

    End Sub

#Region "Buscadores"
    Private Sub FilterIngredientsByName(sender As System.Object, e As System.EventArgs) Handles txtBuscaNombre.TextChanged
        ' Filters the available ingredients on the "descripcion" column as the user types.
        Filtrar_DataGridView(txtBuscaNombre.Text, "descripcion", gridIngDisponibles)
    End Sub

    Private Sub FilterIngredientsByCode(sender As System.Object, e As System.EventArgs) Handles txtBuscaCod.TextChanged
        ' Filters on the "Codigo" column instead.
        Dim fila As Integer = Filtrar_DataGridView(txtBuscaCod.Text, "Codigo", gridIngDisponibles)
    End Sub

#End Region

End Class
