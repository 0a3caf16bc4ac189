' Handles the editing part of a textile product form, moving it between add, modify and delete
' modes that are kept in _selectedBrand and shown by UpdateModeLabels. Saving checks the product
' code and then the barcode for clashes through _mainForm before guardar_datos runs. Deleting
' marks the record and then removes it before the grid reloads. The retrieve and search dialogs
' return a barcode and a name joined by SeparadorComandos, which are split to locate the row in
' grid_Productos before MostrarProducto shows it. The retrieve action and entering delete mode
' first compare the license type with "VB" and otherwise open a notice dialog.
Imports Utilidades
Imports System.Data.OleDb
Imports ConfRegional
Imports Impresion
Imports Productos.Principal
Imports CodigoBarras
Partial Public Class frm_ProductoTexGenerico
    Inherits Form

    Private Sub HandleNuevoCodigoKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNuevoCodigo.KeyPress
        ' Only Enter triggers the check. ExisteCodigo returns zero when the code is free, and then
        ' the code is added to grid_Codigos for the current record and the box is cleared for the
        ' next entry. Otherwise the returned number is used as the id of the product that already
        ' holds the code, to fetch its name for the message.
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim existeCodigo = _mainForm.ExisteCodigo(_database, txtNuevoCodigo.Text, _lastRecordId)
            If existeCodigo = 0 Then
                _mainForm.AñadirCodigoBarras(_database, _connection, txtNuevoCodigo.Text, _lastRecordId, grid_Codigos, _activeMode, _confirmDelete)
                txtNuevoCodigo.Text = ""
            Else
                MsgBox(strProductoExistente & _mainForm.obtenernomProdXCodigo(_database, Str(existeCodigo)), MsgBoxStyle.OkOnly, strPVLocal)
            End If
        End If
    End Sub

    ''' <summary>
    ''' sender is used late-bound, so any control wired here gets the helper's text box color back
    ''' when it loses focus.
    ''' </summary>
    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs) Handles txtNuevoCodigo.LostFocus
        sender.BackColor = _colorHelper.ObtenercolorTextBox
    End Sub

    Private Sub EmptyHandler(sender As Object, e As EventArgs) Handles txtCodigoBarras.Click
    End Sub

    Private Sub GridProductosCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Productos.CellClick
        ' An empty grid has no row to select, so the method stops before touching CurrentCell.
        If grid_Productos.RowCount = 0 Then Exit Sub
        Dim valor As Long = e.RowIndex
        ' An out-of-range index, such as -1 from a header click, falls back to row 0, so
        ' CurrentCell always points at an existing row.
        If valor < 0 Or Not valor < grid_Productos.Rows.Count Then
            valor = 0
        End If

        ' Clearing the selection first leaves only the row that CurrentCell moves to highlighted.
        grid_Productos.ClearSelection()
        grid_Productos.CurrentCell = grid_Productos.Rows(valor).Cells(0)
        grid_Productos.Refresh()

        MostrarProducto()
    End Sub

    Private Sub LoadProductosGrid(sender As Object, e As EventArgs) Handles cmdRecuperar.Click
        Dim valor As String
        valor = _licenseManager.ObtenerTipoLic()
        If Not valor = "VB" Then
            Dim frm As New Avisos.frmModCaducado(_connection, _originalCode, _originalBarcode, _resizeHelper, _appTitle)
            frm.ShowDialog()
        Else
            Dim frm_Recuperar As New Recuperar.Productos
            Dim codigo_Recuperar As String
            codigo_Recuperar = frm_Recuperar.Recuperar(_connection)

            If Not codigo_Recuperar = "" Then
                Dim CodigoBarras As String
                Dim Producto As String

                ' The grid is reloaded before searching, so BuscarEnGrid works on the current
                ' data.
                _mainForm.cargarGridProductos(_connection, grid_Productos, _bindingSource, False, False, False, False, False)

                ' The returned string is expected to hold the barcode before SeparadorComandos and
                ' the product name after it.
                CodigoBarras = Split(codigo_Recuperar, SeparadorComandos)(0)
                Producto = Split(codigo_Recuperar, SeparadorComandos)(1)

                _mainForm.BuscarEnGrid(CodigoBarras, Producto, CampoCodBarras, CampoNombre, grid_Productos)
                MostrarProducto()
            End If
        End If
    End Sub

    Private Sub StartNewProduct(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' When the item limit for "Producto" is reached, a limit notice opens instead of clearing
        ' the form.
        If _licenseManager.ComprobarLimiteItems("Producto") = True Then

            ' _formReady is what lets ChooseColor switch the form into change mode.
            _formReady = True

            lblMensajeEliminar.Visible = False
            ClearProductFields()
            ' darcodigo must run after ClearProductFields, which empties txtcodigo, so the new
            ' code is not wiped.
            _mainForm.darcodigo(_database, _lastRecordId, txtcodigo)
            txtStock.ReadOnly = False
            txtnombre.Focus()
            _selectedBrand = ModoAlta
            UpdateModeLabels(ModoAlta)
        Else
            Dim frm As New Avisos.frmAvisoLimite(_connection, _originalCode, _originalBarcode, _resizeHelper, _appTitle, "Producto")
            frm.ShowDialog()
        End If
    End Sub

    Private Sub UpdateModeLabels(ByVal ConsultaAltaModEliminar As String)
        lblInfoAlta.Visible = False
        lblInfoModificando.Visible = False
        lblInfoEliminando.Visible = False

        ' All three labels share lblInfoAlta's position so the one shown appears in the same spot;
        ' an unknown mode leaves all of them hidden.
        lblInfoModificando.Location = lblInfoAlta.Location
        lblInfoEliminando.Location = lblInfoAlta.Location

        Select Case ConsultaAltaModEliminar
            Case ModoAlta
                lblInfoAlta.Visible = True
            Case ModoMod
                lblInfoModificando.Visible = True
            Case ModoEliminar
                lblInfoEliminando.Visible = True
            Case Else
        End Select
    End Sub

    Private Sub ClearProductFields()
        Dim strTemporada As String

        txtnombre.Text = ""
        cbSeccion.SelectedIndex = 0

        ' The season combo returns to its first entry only when the current item names one of the
        ' four season constants, compared in upper case; any other entry is kept.
        strTemporada = cbTemporada.Items(cbTemporada.SelectedIndex)
        If strTemporada.ToUpper.Contains(TemporadaPrimPme) Or strTemporada.ToUpper.Contains(TemporadaOtonno) Or strTemporada.ToUpper.Contains(TemporadaInvierno) Or strTemporada.ToUpper.Contains(TemporadaVerano) Then
            cbTemporada.SelectedIndex = 0
        End If


        cbProveedor.SelectedIndex = 0
        cbMarca.SelectedIndex = 0
        txtCodProveedor.Text = ""
        txtCodigoBarras.Text = ""

        txtcodigo.Text = ""
        txtmargen.Text = ""
        txtPrecio.Text = ""
        txtCoste.Text = ""
        txtEntrada.Text = ""
        txtSalida.Text = ""
        txtStockMinimo.Text = ""
        txtStock.Text = ""
        txtImpuesto.Text = ""
        txtSegundoImpuesto.Text = ""

        picColor.BackColor = Color.Transparent
        picColor.Tag = ""

        ' The Tag values are cleared together with the picture and the color.
        picImagen.Image = My.Resources.PVBarraProductosTextBriletro
        picImagen.Tag = ""

        chMostrarEnCaja.Checked = False
    End Sub

    Private Sub SearchProductos(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim valor As String
        Dim frm_Buscar As New Buscar.ProductosTextilGenerico
        valor = frm_Buscar.Buscar(_connection)

        ' For strings, comparing with Nothing also matches "", so an empty result from the dialog
        ' skips the search too.
        If Not valor = Nothing Then
            Dim Valor_Buscar_Maestro As Integer
            ' Empty filter arguments are applied to the binding source before BuscarEnGrid looks
            ' for the row.
            Valor_Buscar_Maestro = _mainForm.Filtrar_DataGridView("", "", _bindingSource, grid_Productos)
            Dim CodigoBarras As String
            Dim Producto As String
            CodigoBarras = Split(valor, SeparadorComandos)(0)
            Producto = Split(valor, SeparadorComandos)(1)
            _mainForm.BuscarEnGrid(CodigoBarras, Producto, CampoCodBarras, CampoNombre, grid_Productos)
            MostrarProducto()
        End If
    End Sub

    Private Sub StartEditProduct(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        Dim tipoLicActual As String
        tipoLicActual = _licenseManager.ObtenerTipoLic()
        If Not tipoLicActual = "VB" Then
            Dim frm As New Avisos.frmModCaducado(_connection, _originalCode, _originalBarcode, _resizeHelper, _appTitle)
            frm.ShowDialog()
        Else
            ' ModoCambios runs first and the mode is then overwritten with ModoEliminar, so delete
            ' mode is what the save button acts on. The warning label stays visible until
            ' StartNewProduct hides it.
            ModoCambios()
            _selectedBrand = ModoEliminar
            UpdateModeLabels(ModoEliminar)
            lblMensajeEliminar.Visible = True
        End If
    End Sub

    Private Sub SaveProducto(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' The product code is checked first; the barcode is checked only when the code is free and
        ' the barcode has more than one character, so a barcode of "7" is never checked.
        Dim existeCodigo = _mainForm.ExisteCodigo(_database, txtcodigo.Text, _lastRecordId)

        If txtCodigoBarras.Text.Length > 1 And existeCodigo = 0 Then
            existeCodigo = _mainForm.ComprobarCodBarras(_database, txtCodigoBarras.Text, _lastRecordId)
        End If

        Select Case _selectedBrand
            Case ModoAlta
                If existeCodigo = 0 Then
                    If guardar_datos() = True Then
                        NuevoEdicionModo()
                        ' Only a successful add resets _formReady, taking it from the modify
                        ' restriction for this form's Name; modify mode leaves it as it was.
                        _formReady = _colorHelper.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    Dim msgBtn As MsgBoxResult
                    msgBtn = MsgBox(strProductoExistente & _mainForm.obtenernomProdXCodigo(_database, Str(existeCodigo)), MsgBoxStyle.OkOnly, strPVLocal)
                End If
            Case ModoMod
                If existeCodigo = 0 Then
                    If guardar_datos() = True Then
                        NuevoEdicionModo()
                    End If
                Else
                    Dim msgBtn As MsgBoxResult
                    msgBtn = MsgBox(strProductoExistente & _mainForm.obtenernomProdXCodigo(_database, Str(existeCodigo)), MsgBoxStyle.OkOnly, strPVLocal)
                End If


            Case ModoEliminar
                ' Delete mode ignores the clash result computed above.
                DeleteProducto()
                NuevoEdicionModo()
        End Select
    End Sub

    Private Sub DeleteProducto()
        Dim Consulta As String
        ' The record is first marked through Update_BD_Local with both the field list and an
        ' UPDATE statement, then removed with DELETE; both are keyed on _lastRecordId.
        Consulta = "Eliminado=" & NumEliminar & SeparadorComandos
        _database.Update_BD_Local("Ficha_Producto", Consulta, _activeMode, _confirmDelete, "UPDATE Productos SET Eliminado = " & NumEliminar & " WHERE " & CampoIDprod & " = " & _lastRecordId, False, "Codigo", "", "", _selectedId)

        _database.Delete_BD_Local("Productos", _activeMode, _confirmDelete, "DELETE FROM Productos WHERE " & CampoIDprod & " = " & _lastRecordId)

        ' After the deletion the grid is reloaded, and MostrarProducto shows whichever row is then
        ' current.
        _mainForm.cargarGridProductos(_connection, grid_Productos, _bindingSource, False, False, False, False, False)

        MostrarProducto()
    End Sub

    Private Sub PickColor(sender As Object, e As EventArgs) Handles lblEjemploColor.Click, picColor.Click  'Elegir Color
        ChooseColor()
    End Sub

    Private Sub ChooseColor()
        Dim dialogo As New ColorDialog()
        If dialogo.ShowDialog() = DialogResult.OK Then
            Dim strValorColor As String
            ' The ARGB integer is stored as text, so for example opaque red becomes "-65536".
            strValorColor = dialogo.Color.ToArgb()

            If strValorColor.Length > 0 Then
                ' The color is kept in picColor.Tag as that ARGB text and is painted on both the
                ' picture box and the sample label.
                picColor.Tag = strValorColor
                picColor.BackColor = dialogo.Color
                lblEjemploColor.BackColor = dialogo.Color
                ' A color change puts the form into change mode only when the form is ready and
                ' editing is already on.
                If _formReady = True Then
                    If _editing = True Then
                        ModoCambios()
                    End If
                End If
            End If
        Else
        End If
    End Sub

End Class
