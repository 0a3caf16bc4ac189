' Builds this form's database connection and utilities helper, then runs the initial screen setup:
' shared fields are passed to loader calls on _mainForm, ingredients and the current product are
' shown, and label and second-tax visibility is chosen by whether _isNewRecord is set. Another
' method resets every input, navigation button, grid and frame to stored values.
Imports Utilidades.PuntoVenta.Estructuras
Imports Utilidades.PuntoVenta
Imports System.Data.OleDb
Imports TypeAccess
Partial Public Class frm_ProdElaborado
    Inherits System.Windows.Forms.Form

    Private Sub ExitButtonClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' _activeInstance is assigned from the holder before Close, while this form is still open.
        _activeInstance = ElaboratedProductFormHolder.ElaboratedProductForm
        Me.Close()
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        'conexion a la base de datos local
        _database = New Utilidades.ConexionBD(_dbConnection)
        ' _utilities receives _database, so the connection object must be created first.
        _utilities = New Utilidades.Utilidades1(_database, _dataSource, _initialName, _originalBarcode, Application.StartupPath)
        Call PantallaInicial()
    End Sub
    Sub PantallaInicial()
        ' These calls take _database and _dbConnection, so PantallaInicial relies on OnFormLoad
        ' having set them up.
        _mainForm.CargarDatosMigracion(_database, _barcodeTag, _isDirty)
        _mainForm.CargarDatosIniciales(_database, _selectedSection, _currentIndex, _isNewRecord, _pendingCode, _recordId)
        _mainForm.CargarComboSecciones(_dbConnection, cbSeccion, _isEditing)
        Call _mainForm.cargarGridProductosElaboradosPanaderia(_dbConnection, grid_Productos, _productsSource)
        CargarIngredientesDisponibles()
        Call MostrarProducto()
        ' _isNewRecord is only tested after the loader calls have run; each branch reads its own
        ' stored integers, and any nonzero value means visible.
        If _isNewRecord Then
            Me.Label8.Visible = (IntConstants.GetInt32(11512) <> 0)
            Me.txtSegundoImpuesto.Visible = (IntConstants.GetInt32(11516) <> 0)
            Me.Label7.Visible = (IntConstants.GetInt32(11520) <> 0)
        Else
            Me.Label8.Visible = IntConstants.GetInt32(11524) <> 0
            Me.txtSegundoImpuesto.Visible = (IntConstants.GetInt32(11528) <> 0)
            Me.Label7.Visible = IntConstants.GetInt32(11532) <> 0
        End If


        ' The edit restriction is looked up by this form's Name and kept in _canEdit.
        _canEdit = _colorizer.ObtenerRestriccionModificar(Me.Name)
        _mainForm.QuitarBotonesConfiguracion(Application.StartupPath, Frame4)

    End Sub

    Private Sub ClearFormFields()
        txtnombre.Text = ""
        cbSeccion.SelectedIndex = IntConstants.GetInt32(11536)
        txtCodigoBarras.Text = ""
        txtcodigo.Text = StringTable.GetString(1206)
        txtmargen.Text = ""
        txtPrecio.Text = ""
        txtCoste.Text = ""
        txtEntrada.Text = StringTable.GetString(1206)
        txtSalida.Text = StringTable.GetString(1206)
        txtStockMinimo.Text = StringTable.GetString(1206)
        txtStock.Text = StringTable.GetString(1206)
        txtImpuesto.Text = ""
        txtSegundoImpuesto.Text = ""
        picImagen.BackColor = Color.Transparent
        picImagen.Tag = ""
        chMostrarEnCaja.Checked = IntConstants.GetInt32(11540) <> 0
        optUnidades.Checked = IntConstants.GetInt32(11544) <> 0
        lblPos.Text = StringTable.GetString(1206)
        bt_botonAnt.Visible = IntConstants.GetInt32(11548) <> 0
        bt_botonSig.Visible = IntConstants.GetInt32(11552) <> 0
        cmbUnidad.SelectedIndex = IntConstants.GetInt32(11556)
        ' Ingredient rows are removed outright, while the other fields are reset to stored values.
        gridIngredientes.Rows.Clear()
        frPrecio.Visible = IntConstants.GetInt32(11560) <> 0
        frCaracteristicas.Visible = IntConstants.GetInt32(11564) <> 0
        frGrids.Visible = IntConstants.GetInt32(11568) <> 0
    End Sub

End Class
