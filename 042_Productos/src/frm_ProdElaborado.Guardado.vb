' Saves, soft-deletes and recovers elaborated products, and handles the colour picker, the licence
' checks and the new-barcode panel. guardar_datos builds a field list from the edit boxes and
' inserts or updates it depending on _filterText. It then rewrites the ingredients and reloads the
' grid, and MostrarProducto shows the saved row again. A picked colour is kept in picImagen.Tag,
' and that Tag is what gets saved as COLOR. The barcode panel disables the rest of the form until
' it is cancelled.
Imports System.Data.OleDb
Imports Utilidades.Cadenas
Imports Utilidades.DatosUsuarios

Partial Public Class frm_ProdElaborado
    Inherits Form


    Function guardar_datos() As Boolean

        Dim sSql As String = ""
        ' Returns modoINSERT when comprobarDatos rejects the input and modoUPDATE after a save.
        ' SaveProduct only closes edit mode when the result is True.
        Dim nuevoProducto As Boolean = modoINSERT

        If comprobarDatos() Then

            sSql &= campo("REFERENCIA", _currentCode) 'Expediente
            sSql &= campo("CODIGO", txtcodigo.Text)
            sSql &= campo("NOMBRE", txtnombre.Text)
            sSql &= campo("SECCION", cbSeccion.SelectedValue)
            sSql &= " TIPO, "
            ' The defaults are used only when the box is empty. Non-numeric text makes CDbl throw.
            Dim PrecioCoste As Double = c_ACTUAL
            Dim Precio As Double = valorPorDefecto
            If txtPrecio.Text.Length > 0 Then
                Precio = CDbl(txtPrecio.Text)
            End If
            sSql &= campo("PRECIO", Precio)


            If txtCoste.Text.Length > 0 Then
                PrecioCoste = CDbl(txtCoste.Text)
            End If


            sSql &= campo("COSTE", PrecioCoste)
            ' A typed margin wins. Otherwise price 10 and cost 6 store 4.
            If txtmargen.Text.Length > 0 Then
                sSql &= campo("MARGEN1", CDbl(txtmargen.Text))
            Else
                sSql &= campo("MARGEN1", Precio - PrecioCoste)
            End If

            sSql &= campo("IVA", If(txtImpuesto.Text.Length > 0, CDbl(txtImpuesto.Text), c_VACIO))

            If txtSegundoImpuesto.Text.Length > 0 Then

                sSql &= campo("IVA2", CDbl(txtSegundoImpuesto.Text))
            Else

                sSql &= campo("IVA2", c_VACIO)
            End If
            ' Val reads only the leading number, so "12a" stores 12 and an empty box stores 0.
            sSql &= campo("STOCKM", Val(txtStockMinimo.Text))

            sSql &= campo("VENDIDOS", valorPorDefecto)

            If chMostrarEnCaja.Checked Then
                sSql &= campo("TECLA", valorPorDefecto)
            Else
                sSql &= campo("TECLA", "")
            End If


            sSql &= campo("UBICACION", lblPos.Text)


            ' The Tag holds the ARGB integer from ChooseColor or MostrarProducto, or "" when no
            ' colour is set.
            sSql &= "COLOR='" & picImagen.Tag & "'" & c_SeparadorSQL

            ' With neither option checked the product is saved as UNIDADES.
            If optUnidades.Checked Then
                sSql &= ("UNIDADES" & c_SeparadorSQL)
            ElseIf optPeso.Checked Then
                sSql &= ("PESO" & c_SeparadorSQL)
            Else
                sSql &= ("UNIDADES" & c_SeparadorSQL)
            End If

            ' UNIDADES_VENTA is left out entirely when _originalBarcode is "NO". When it is
            ' included and no unit is selected, it is written as NULL.
            If Not _originalBarcode = "NO" Then
                If cmbUnidad.SelectedIndex > -1 Then
                    sSql &= campo("UNIDADES_VENTA", cmbUnidad.Text)
                Else
                    sSql &= "UNIDADES_VENTA=NULL" & c_SeparadorSQL
                End If
            End If

            ' Only the "COMETA" mode updates an existing row. Any other value inserts a new one,
            ' with a creation date.
            If _filterText <> "COMETA" Then
                sSql &= "INDICADOR='10%'" & c_SeparadorSQL
                sSql &= (campo("FECHACREACION", DateTime.Now.ToShortDateString))
                _database.Insert_BD_Local(c_Tabla_Productos, sSql, _barcodeTag, _isDirty, "")

            ElseIf _filterText = "COMETA" Then

                ' The row is matched by vID, and also by TIENDA when _isDirty is set.
                _database.Update_BD_Local(c_Tabla_Productos, sSql, _barcodeTag, _isDirty, "vID='" & _currentCode & "'" & IIf(_isDirty, " AND TIENDA='" & _sortExpression & "'", ""), ConexionModoCentral)

            End If

            ' Ingredients are rewritten after the product row is saved, using the same
            ' _currentCode.
            GuardarIngredientes()

            ' The grid is reloaded and the saved code is searched for, so MostrarProducto shows
            ' the saved row and not row 0.
            _mainForm.cargarGridProductosElaboradosPanaderia(_dbConnection, grid_Productos, _productsSource)
            _mainForm.BuscarEnGrid(CStr(_currentCode), "", _currentCode, "", grid_Productos)
            MostrarProducto()

            nuevoProducto = modoUPDATE
        End If
        Return nuevoProducto
    End Function

    Private Sub DeleteProducto()

        Dim sSql As String

        sSql = "Update Articulos set ANULADO='" & CInt((-1)) & "'"

        ' The product is first marked annulled in the common database and then deleted from the
        ' local table. After the reload, MostrarProducto shows whichever row is current.
        _database.Update_BD_Local(c_Tabla_Productos, sSql, _barcodeTag, _isDirty, "vID='" & _currentCode & "'", ConexionModoCentral, rutaEmpresaComun & c_BD_COMUN, "", "", _recordId)


        'eliminamos el producto de la tabla de la local
        _database.Delete_BD_Local(c_Tabla_Productos, _barcodeTag, _isDirty, "vID='" & _currentCode & "'")

        'actualizamos el grid de Productos Panaderia
        _mainForm.cargarGridProductosElaboradosPanaderia(_dbConnection, grid_Productos, _productsSource)
        MostrarProducto()


    End Sub

    ''' <summary>
    ''' When IsLicenseValid returns True, the expiry notice is shown and the form closes with
    ''' _activeInstance set to c_salir.
    ''' </summary>
    Private Sub CheckLicenseOnLoad(sender As Object, e As EventArgs)
        '********Activar Caducado******
        If IsLicenseValid() Then

            Dim cad As New Avisos.frmModCaducado(_dbConnection, _dataSource, _initialName, _resizer, _licenseKey)
            cad.ShowDialog()
            'cerramos el Producto
            _activeInstance = c_salir
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Any licence type other than tipoLicenciaCometaMultiTPV returns True. That type returns the
    ''' ComprobarFechas result. Licence text that is not numeric makes CDbl throw.
    ''' </summary>
    Private Function IsLicenseValid() As Boolean

        Dim comprobado As Boolean = True


        Dim licencia As String = _utilities.ObtenerTipoLic

        If CDbl(licencia) = tipoLicenciaCometaMultiTPV Then 'si la licencia es Cometa Multi-TPV
            comprobado = _utilities.ComprobarFechas(CInt(licencia))
        End If


        Return comprobado

    End Function


    Private Sub lblEjemploColor_Click(sender As Object, e As EventArgs) Handles lblEjemploColor.Click
        ' picImagen is passed as the sender, so a click on the label also colours and tags the
        ' picture box.
        ChooseColor(picImagen, e)
    End Sub

    Private Sub ChooseColor(sender As Object, e As EventArgs) Handles picImagen.Click

        Dim colorElegido As New System.Windows.Forms.ColorDialog


        If colorElegido.ShowDialog() = DialogResult.OK Then
            ' The colour is kept as its ARGB integer in text form, and MostrarProducto parses it
            ' back with alpha forced to 255.
            Dim colorEtiq As String = colorElegido.Color.ToArgb ' almacena el codigo del color seleccionado para la etiqueta
            If colorEtiq.Length > 0 Then
                picImagen.Tag = colorEtiq
                sender.Tag = colorEtiq
                sender.BackColor = colorElegido.Color
                lblEjemploColor.BackColor = colorElegido.Color

                'si estamos en modo cambios activamos el boton de los cambios
                If _canEdit Then
                    If _isEditing = True Then
                        ModoCambios()
                    End If
                End If
            End If
        End If

    End Sub

    'COMBOS
    Private Sub OnInputChanged(sender As Object, e As EventArgs) Handles cmbUnidad.SelectedIndexChanged
        If _canEdit Then
            If _isEditing = True Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub RecoverAndSearchProducto(sender As Object, e As EventArgs) Handles cmdRecuperar.Click


        Dim licencia As String = _utilities.ObtenerTipoLic
        ' Recovery runs only for tipoLicenciaCometaMultiTPV. Every other type gets the notice.
        If licencia <> tipoLicenciaCometaMultiTPV Then 'sino esta de pago
            Dim cad As New Avisos.frmModCaducado(_dbConnection, _dataSource, _initialName, _resizer, _licenseKey)
            cad.ShowDialog()

        Else

            Dim reg As String
            Dim act As New Recuperar.Productos


            reg = act.Recuperar(_dbConnection)

            If reg <> "OK" And reg <> "" Then

                'actualizamos el grid de Productos Panaderia
                _mainForm.cargarGridProductosElaboradosPanaderia(_dbConnection, grid_Productos, _productsSource)


                ' The split needs at least two parts, because index 1 is read.
                Dim code As String = Split(reg, c_SeparadorSQL)(0) 'recuperamos el codigo del articulo eliminado
                Dim Nombre As String = Split(reg, c_SeparadorSQL)(1) 'recuperamos el Nombre,has de tener en cuenta que cuando se elimina, se cambia el nombre del codigo para poder insertar codigos iguales

                _mainForm.BuscarEnGrid(code, Nombre, "", "", grid_Productos)
                MostrarProducto()


            End If


        End If
    End Sub

    Private Sub OnNewCodeMenuClick(sender As Object, e As EventArgs) Handles cmdNuevoCodigo.Click

        ShowNuevoCodigoPanel()

    End Sub

    Private Sub ShowNuevoCodigoPanel()
        ' The panel is placed below the separator at the top of ChildPanel. NewCodeKeyPress adds
        ' the codes typed into it.
        fr_NuevoCodigo_2.Top = ChildPanel.Top + fr_SeparacionH1.Height
        fr_NuevoCodigo_2.Left = ChildPanel.Left
        fr_NuevoCodigo_2.Visible = True
        ' The main panel and the buttons stay disabled until HideNuevoCodigoPanel enables them
        ' again.
        ChildPanel.Enabled = False
        fr_botones.Enabled = False
        txtNuevoCodigo.Text = ""
        lblProducto.Text = txtnombre.Text
        txtNuevoCodigo.Focus()
    End Sub


    Private Sub OnNewCodeButtonClick(sender As Object, e As EventArgs) Handles txtCodigoBarras.Click
        ShowNuevoCodigoPanel()

    End Sub

    Private Sub HideNuevoCodigoPanel(sender As Object, e As EventArgs) Handles cmdCancelarCod.Click
        fr_NuevoCodigo_2.Visible = False
        ChildPanel.Enabled = True
        fr_botones.Enabled = True

        ' The product is reloaded so that grid_Codigos shows the barcodes added while the panel
        ' was open.
        MostrarProducto()
    End Sub

    Private Sub ApplyFocusColor2(sender As Object, e As EventArgs) Handles txtNuevoCodigo.GotFocus
        ' SetControlColor restores the normal colour on LostFocus.
        sender.BackColor = _colorizer.ObtenerColor_Foco
    End Sub
End Class
