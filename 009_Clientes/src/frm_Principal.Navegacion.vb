' Drives the customer form's browsing, selection, new, delete, save and search actions over
' grid_Clientes and its detail fields. Every row move clears the grid selection, sets CurrentCell
' to the row's "Codigo" cell, refreshes the grid and then calls MostrarCliente to show that
' customer. The mode string _filterText ("Nuevo", "Editar", "Eliminar"), together with _canModify
' and _hasPendingChanges, decides when ModoCambios shows the fm_boton accept/cancel panel and
' which branch OnSaveClicked runs. Accepting or cancelling calls ResetToBrowseMode, which hides
' that panel and redisplays the current row.
Imports App.Reports

Partial Public Class frm_Principal
    Inherits Form

#Region "Control Botones Navegación"

    ''' <summary>
    ''' Jumps forward a page of 13 rows, not one, and only when the grid has at least 15 rows. For
    ''' example, with 20 rows, row 5 goes to row 18, and row 10 gives 23, which is clamped to 19.
    ''' </summary>
    Private Sub SelectNextRow(sender As Object, e As EventArgs) Handles cmdSiguiente.Click
        If grid_Clientes.RowCount > 14 Then
            Dim fila As Long
            If grid_Clientes.CurrentRow Is Nothing Then
                ' With no current row, the jump starts from row 0 and lands on row 13.
                fila = 13
            Else
                fila = grid_Clientes.CurrentRow.Index + 13
            End If
            ' Clamps the target to the last valid index so Rows(fila) stays in range.
            If fila > grid_Clientes.Rows.Count - 1 Then
                fila = grid_Clientes.Rows.Count - 1
            End If
            grid_Clientes.ClearSelection()
            grid_Clientes.CurrentCell = grid_Clientes.Rows(fila).Cells("Codigo")
            grid_Clientes.Refresh()
            MostrarCliente()
        End If
    End Sub
    '----------------------------------------------------------------------------------
    Private Sub SelectLastRow(sender As Object, e As EventArgs) Handles cmdUltimo.Click
        ' Needs at least two rows; with a single row the button does nothing.
        If grid_Clientes.RowCount > 1 Then
            grid_Clientes.ClearSelection()
            grid_Clientes.CurrentCell = grid_Clientes.Rows(grid_Clientes.RowCount - 1).Cells("Codigo")
            grid_Clientes.Refresh()
            MostrarCliente()
        End If

    End Sub
    '----------------------------------------------------------------------------------
    Private Sub SelectPreviousRow(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        ' Jumps back 5 rows and needs at least 6 rows. For example, from row 3 the target is -2,
        ' which is clamped to row 0.
        If grid_Clientes.RowCount > 5 Then
            Dim fila As Long
            If grid_Clientes.CurrentRow Is Nothing Then
                ' With no current row, the selection goes to row 4 rather than backwards.
                fila = 4
            Else
                fila = grid_Clientes.CurrentRow.Index - 5
                If fila < 0 Then
                    fila = 0
                End If
            End If
            grid_Clientes.ClearSelection()
            grid_Clientes.CurrentCell = grid_Clientes.Rows(fila).Cells("Codigo")
            grid_Clientes.Refresh()
            MostrarCliente()
        End If
    End Sub
    '----------------------------------------------------------------------------------
    Private Sub SelectFirstRow(sender As Object, e As EventArgs) Handles cmdPrimero.Click
        ' Runs whenever the grid has any row.
        If grid_Clientes.RowCount > 0 Then
            grid_Clientes.ClearSelection()
            grid_Clientes.CurrentCell = grid_Clientes.Rows(0).Cells("Codigo")
            grid_Clientes.Refresh()
            MostrarCliente()
        End If
    End Sub
#End Region

#Region "Selección Grid"
    ''' <summary>
    ''' A click on any cell selects that cell's whole row through its "Codigo" cell; a header click
    ''' gives RowIndex -1 and falls back to row 0.
    ''' </summary>
    Private Sub SelectClickedRow(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Clientes.CellClick
        Dim fila As Long
        fila = e.RowIndex
        If fila < 0 Or fila < grid_Clientes.Rows.Count = 0 Then
            fila = 0
        End If
        grid_Clientes.ClearSelection()
        grid_Clientes.CurrentCell = grid_Clientes.Rows(fila).Cells("Codigo")
        grid_Clientes.Refresh()
        MostrarCliente()
    End Sub
#End Region

#Region "Nuevo Cliente"


    Private Sub OnNewClicked(sender As Object, e As EventArgs) Handles _newButton2.Click
        ' Opens a new record only while the license item limit for "CLIENTES" allows another one;
        ' otherwise it shows the limit notice instead.
        Select Case _license.ComprobarLimiteItems("CLIENTES")
            Case True
                _canModify = True
                lblMensajeEliminar.Visible = True
                ClearFields()
                ' Fills txtcodigo with the next code after the clearing, so the new code is not
                ' wiped.
                DataHelpers.AssignNextCode(_database, _clientId, txtcodigo)
                Dim Codigo_Cursor = txtnombre.Focus()
                ' Set after ClearFields, so ModoCambios keeps "Nuevo" when the first edit arrives
                ' instead of switching to "Editar".
                _filterText = "Nuevo"
            Case False
                Dim frm_Aviso As New Avisos.frmAvisoLimite(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, "CLIENTES")
                frm_Aviso.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Resets every detail input, setting both date pickers to the current moment and the
    ''' nationality option to rbNacional. Clearing the text boxes fires their TextChanged handlers,
    ''' so this can already call ModoCambios when both edit flags are set.
    ''' </summary>
    Private Sub ClearFields()
        txtcodigo.Text = ""
        txtnombre.Text = ""
        txtapellidos.Text = ""
        txtTlfMovil.Text = ""
        txtEmail.Text = ""
        txtDireccion.Text = ""
        txtPoblacion.Text = ""
        txtProvincia.Text = ""
        txtCP.Text = ""
        txtTlfFijo.Text = ""
        txtNIF.Text = ""
        txtRecomendadoPor.Text = ""
        txtDescuento.Text = ""
        txtAtendidoPor.Text = ""
        txtTarjeta.Text = ""
        txtNumero.Text = ""
        txtPuerta.Text = ""
        txtPiso.Text = ""
        dpCumpleaños.Value = DateTime.Now
        dpFechaAlta.Value = DateTime.Now
        cbSexo.SelectedValue = ""
        ch_Etiquetas.Checked = 0
        chkWA.Checked = 0
        chkSMS.Checked = 0
        txtUltimaVisita.Text = ""
        lb_Observaciones.Rows.Clear()
        picFoto.Tag = ""
        picFoto.Image = Nothing
        rbNacional.Checked = True
    End Sub
    Private Sub SetFocusColor(sender As Object, e As EventArgs) Handles txtTlfMovil.GotFocus, txtapellidos.GotFocus,
        txtcodigo.GotFocus, txtnombre.GotFocus, txtEmail.GotFocus, txtDireccion.GotFocus, txtPoblacion.GotFocus,
        txtCP.GotFocus, txtProvincia.GotFocus, txtTlfFijo.GotFocus, txtNIF.GotFocus, txtRecomendadoPor.GotFocus,
        txtDescuento.GotFocus, txtTarjeta.GotFocus, txtNumero.GotFocus, txtPuerta.GotFocus, txtPiso.GotFocus, txtUltimaVisita.GotFocus
        ' Assigns BackColor through the Object sender by late binding, so every handled control
        ' must expose BackColor.
        sender.BackColor = _colorizer.ObtenerColor_Foco
    End Sub

    Private Sub SetTextBoxColor(sender As Object, e As EventArgs) Handles txtTlfMovil.LostFocus, txtapellidos.LostFocus,
        txtcodigo.LostFocus, txtnombre.LostFocus, txtEmail.LostFocus, txtDireccion.LostFocus, txtPoblacion.LostFocus,
        txtCP.LostFocus, txtProvincia.LostFocus, txtTlfFijo.LostFocus, txtNIF.LostFocus, txtRecomendadoPor.LostFocus,
        txtDescuento.LostFocus, txtTarjeta.LostFocus, txtNumero.LostFocus, txtPuerta.LostFocus, txtPiso.LostFocus, txtUltimaVisita.LostFocus
        ' Restores the normal text-box color from _colorizer once focus leaves.
        sender.BackColor = _colorizer.ObtenercolorTextBox
    End Sub

    Private Sub OnGridEditModeCheck(sender As Object, e As EventArgs) Handles txtnombre.TextChanged, txtTlfMovil.TextChanged,
    txtapellidos.TextChanged, txtcodigo.TextChanged, txtEmail.TextChanged, txtDireccion.TextChanged, txtPoblacion.TextChanged,
    txtCP.TextChanged, txtProvincia.TextChanged, txtTlfFijo.TextChanged, txtNIF.TextChanged, txtRecomendadoPor.TextChanged,
    txtDescuento.TextChanged, txtTarjeta.TextChanged
        ' Enters change mode only when both flags are true; this handler sets neither of them.
        If _canModify Then
            If _hasPendingChanges Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the accept/cancel panel at the top, aligned with cmdPrimero, and hides the delete
    ''' message.
    ''' </summary>
    Public Sub ModoCambios()
        fm_boton.Top = 12
        fm_boton.Left = cmdPrimero.Left
        fm_boton.Visible = True
        lblMensajeEliminar.Visible = False
        ' Fills in "Editar" only when no mode is set, so "Nuevo" and "Eliminar" survive later
        ' field changes.
        If _filterText = "" Then
            _filterText = "Editar"
        End If
    End Sub

    Private Sub OnCancelClicked(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ResetToBrowseMode() 'REALIZA LAS ACCIONES NECESARIAS PARA SALIR DEL MODO EDICION
        ' After leaving edit mode, edit permission is read again from the restriction for this
        ' form's name.
        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
    End Sub

    Private Sub ResetToBrowseMode()
        fm_boton.Visible = False

        ' Redisplays the current grid row in the fields.
        MostrarCliente()
    End Sub

    ''' <summary>
    ''' Same gate as the text boxes: the change counts only when _canModify and _hasPendingChanges
    ''' are both true.
    ''' </summary>
    Private Sub OnBirthdayChangedEditMode(sender As Object, e As EventArgs) Handles dpCumpleaños.ValueChanged
        If _canModify Then
            If _hasPendingChanges Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub OnSexChangedEditMode(sender As Object, e As EventArgs) Handles cbSexo.SelectedIndexChanged
        If _canModify Then
            If _hasPendingChanges Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three check boxes share the same change-mode gate.
    ''' </summary>
    Private Sub OnCheckChangedEditMode(sender As Object, e As EventArgs) Handles chkWA.CheckedChanged, chkSMS.CheckedChanged, ch_Etiquetas.CheckedChanged
        If _canModify Then
            If _hasPendingChanges Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub OnSaveClicked(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim nError As Long
        ' A result of 0 lets the save go ahead; any other value is passed to GetNameById to build
        ' the error message.
        nError = DataHelpers.QueryLongValue(_database, txtcodigo.Text, _clientId)
        Select Case _filterText
            Case "Nuevo"
                If nError = 0 Then
                    ' When guardar_datos returns False, the panel stays visible so the user can
                    ' correct the data and try again.
                    If guardar_datos() = True Then
                        ResetToBrowseMode()
                        ' Only the "Nuevo" path reloads edit permission after saving.
                        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    MsgBox("No ha sido posible Grabar el Registro " & DataHelpers.GetNameById(_database, nError), MsgBoxStyle.Critical, "Clientes")
                    ' Leaves the form in its current mode with the panel still shown.
                    Exit Sub
                End If
            Case "Editar"
                If nError = 0 Then
                    If guardar_datos() = True Then
                        ResetToBrowseMode()
                    End If
                Else
                    MsgBox("No ha sido posible Grabar el Registro " & DataHelpers.GetNameById(_database, nError), MsgBoxStyle.Critical, "Clientes")
                    Exit Sub
                End If

            Case "Eliminar"
                ' The "Eliminar" branch calls SaveClient and returns to browse mode whatever value
                ' nError holds.
                SaveClient()
                ResetToBrowseMode()
        End Select

    End Sub


#End Region

#Region "Eliminar Cliente"

    Private Sub CheckLicenseType(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' A "DEMO" license only gets the expired-module notice; any other license type may enter
        ' delete mode.
        Dim TipoLic = CStr(_license.ObtenerTipoLic())

        If TipoLic = "DEMO" Then
            Dim frm_Aviso As New Avisos.frmModCaducado(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText)
            frm_Aviso.ShowDialog()
        Else
            ModoCambios()
            ' Set after ModoCambios so that it overrides the "Editar" that ModoCambios may have
            ' set.
            _filterText = "Eliminar"
            ' Shown again because ModoCambios has just hidden it.
            lblMensajeEliminar.Visible = True
        End If
    End Sub

#End Region

#Region "Buscar Clientes"
    ''' <summary>
    ''' Returns False for empty search text and True for an empty grid. With no column given, it
    ''' selects the first row whose cell text contains the word, ignoring case, and the result stays
    ''' False. With Columna only, a row matches when that column contains the word; for example,
    ''' "ana" matches "Mariana". With Columna2 as well, a row matches when Columna starts with
    ''' Palabra or Columna2 starts with Palabra2. A match moves CurrentCell to its "Codigo" cell and
    ''' returns True.
    ''' </summary>
    Public Overloads Function BuscarEnGrid(ByVal TextoABuscar As String, ByVal TextoABuscar2 As String, ByVal Columna As String, ByVal Columna2 As String, ByRef grid As DataGridView) As Boolean
        BuscarEnGrid = False
        Dim Palabra = TextoABuscar
        Dim Palabra2 = TextoABuscar2

        If Palabra = String.Empty Then Return False
        If grid.RowCount = 0 Then Return True
        grid.ClearSelection()
        If Columna = String.Empty Then
            Dim filasFlt = From fila As DataGridViewRow In grid.Rows, celdas As DataGridViewCell In fila.Cells
                           Where celdas.Value.ToString().ToUpper().Contains(Palabra.ToUpper()) Select fila
            If filasFlt.Any Then grid.Rows(filasFlt.FirstOrDefault.Index).Selected = 1
        Else
            Dim filasFlt As IEnumerable(Of DataGridViewRow)
            If Columna2 = String.Empty Then
                filasFlt = From Fila As DataGridViewRow In grid.Rows Where Fila.Cells(Columna).Value.ToString.ToUpper.StartsWith(Palabra.ToUpper) Or Fila.Cells(Columna).Value.ToString.ToUpper.Contains(Palabra.ToUpper)
            Else
                filasFlt = From Fila As DataGridViewRow In grid.Rows Where Fila.Cells(Columna).Value.ToString.ToUpper.StartsWith(Palabra.ToUpper) Or Fila.Cells(Columna2).Value.ToString.ToUpper.StartsWith(Palabra2.ToUpper)
            End If
            If filasFlt.Any Then
                grid.ClearSelection()
                grid.CurrentCell = grid_Clientes.Rows(filasFlt.FirstOrDefault.Index).Cells("Codigo")
                grid.Refresh()
                ' The value 1 converts to True for the Boolean result.
                BuscarEnGrid = 1
            End If
        End If
    End Function
#End Region

#Region "Foto"

    Private Sub OnPhotoClicked(sender As Object, e As EventArgs) Handles picFoto.Click
        ' Choosing the photo is handed to SelectPhoto.
        SelectPhoto()
    End Sub
#End Region


End Class
