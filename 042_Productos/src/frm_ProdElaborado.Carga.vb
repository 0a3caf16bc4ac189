' Loads the product selected in grid_Productos into the form's editing controls, fills its
' ingredient grid from PR_Ingredientes, and filters the list of available ingredients.
' MostrarProducto is the main path: it reads one grid row, stores its Def_Producto in
' _currentCode, and then loads barcodes and ingredients keyed on that code.
' CargarIngredientesDisponibles binds _ingredientsSource, which Filtrar_DataGridView needs and
' without which it returns 0. SelectNextProduct moves the grid's current row down by one and calls
' MostrarProducto again, while two other handlers open a help PDF and a regional settings form.
Imports System.Data.OleDb
Imports System.Math
Imports Utilidades

Partial Public Class frm_ProdElaborado
    Inherits System.Windows.Forms.Form

    Sub MostrarProducto()
        ' _isEditing stays True for the whole time the controls are being filled from the row and
        ' goes back to False at the end of the method.
        _isEditing = True

        ClearFormFields()

        ' With no current row, row 0 is used, and the Rows.Count check below stops an empty grid
        ' from being indexed.
        Dim posicion As Long = If(grid_Productos.CurrentRow Is Nothing, 0, grid_Productos.CurrentRow.Index)

        If grid_Productos.Rows.Count > 0 Then
            With grid_Productos.Rows(posicion)

                ' _currentCode must be set first, because ObtenerCodigoExtra, CargarCodigosBarras
                ' and CargarIngredientes are all keyed on it.
                _currentCode = .Cells("Def_Producto").Value

                txtcodigo.Text = .Cells("Cod_Producto").Value
                txtnombre.Text = IIf(IsDBNull(.Cells("Nombre").Value), "", .Cells("Nombre").Value)
                txtCodigoBarras.Text = _mainForm.ObtenerCodigoExtra(_currentCode, _database)
                ' A DBNull cell falls back to txtTituloStockMin. FormatNumber then shows
                ' _currentIndex decimal places with no forced leading zero, no parentheses and no
                ' digit grouping.
                txtPrecio.Text = FormatNumber(IIf(IsDBNull(.Cells("PrecioMayorista").Value), txtTituloStockMin, .Cells("PrecioMayorista").Value), _currentIndex, False, False, False)
                cbSeccion.SelectedValue = IIf(IsDBNull(.Cells("Cod_Seccion").Value), vbNullString, .Cells("Cod_Seccion").Value)
                txtImpuesto.Text = FormatNumber(IIf(IsDBNull(.Cells("Impuesto").Value), txtTituloStockMin, .Cells("Impuesto").Value), _currentIndex, False, False, False)
                txtSegundoImpuesto.Text = IIf(IsDBNull(.Cells("Impuesto_1").Value), txtTituloStockMin, .Cells("Impuesto_1").Value)
                txtCoste.Text = FormatNumber(IIf(IsDBNull(.Cells("PrecioCosto").Value), txtTituloStockMin, .Cells("PrecioCosto").Value), _currentIndex, False, False, False)
                txtmargen.Text = FormatNumber(IIf(IsDBNull(.Cells("PrecioOferta").Value), txtTituloStockMin, .Cells("PrecioOferta").Value), _currentIndex, False, False, False)
                txtEntrada.Text = IIf(IsDBNull(.Cells("StockGlobalStockMinimo").Value), txtTituloStockMin, .Cells("StockGlobalStockMinimo").Value)
                txtSalida.Text = IIf(IsDBNull(.Cells("StockGlobalSobrestock").Value), txtTituloStockMin, .Cells("StockGlobalSobrestock").Value)
                txtStockMinimo.Text = IIf(IsDBNull(.Cells("StockLocal").Value), txtTituloStockMin, .Cells("StockLocal").Value)
                txtStock.Text = IIf(IsDBNull(.Cells("MinimoSeguridadLocal").Value), txtTituloStockMin, .Cells("MinimoSeguridadLocal").Value)
                txtCI.Text = IIf(IsDBNull(.Cells("StockIntermedio").Value), txtTituloStockMin, .Cells("StockIntermedio").Value)

                chMostrarEnCaja.Checked = .Cells("MostrarEnCaja").Value

                ' Tipo checks one option button. Any value other than Unidades or Peso leaves both
                ' buttons in the state ClearFormFields left them.
                Select Case CInt(IIf(IsDBNull(.Cells("Tipo").Value), txtTituloStockMin, .Cells("Tipo").Value))
                    Case TiposProductos.Unidades
                        optUnidades.Checked = True
                    Case TiposProductos.Peso
                        optPeso.Checked = True
                End Select

                lblEjemploColor.Visible = True

                lblEjemploColor.BackColor = 
            picImagen.BackColor
                picImagen.BackColor = Color.Transparent
                lblEjemploColor.BackColor = Color.Transparent

                picImagen.Tag = ""
                Dim ColorFondo = Color.White

                ' ColorFondo holds an integer ARGB value whose alpha is forced to 255, so the
                ' colour is always painted opaque. Tag keeps the raw stored value, and a null or
                ' empty cell leaves white and an empty Tag.
                If IsDBNull(.Cells("ColorFondo").Value) = False Then
                    If .Cells("ColorFondo").Value.ToString.Length > 0 Then
                        ColorFondo = Color.FromArgb(255, Color.FromArgb(.Cells("ColorFondo").Value))
                        lblEjemploColor.Visible = True
                        picImagen.Tag = .Cells("ColorFondo").Value
                    End If
                End If

                picImagen.BackColor = ColorFondo

                lblPos.Text = IIf(IsDBNull(.Cells("Posicion").Value), txtTituloStockMin, .Cells("Posicion").Value)
                bt_botonAnt.Visible = True
                bt_botonSig.Visible = True
                ' The previous button is hidden when Posicion is null (and so shows the fallback
                ' text) or equals that text.
                If lblPos.Text = txtTituloStockMin Then
                    bt_botonAnt.Visible = False
                End If

                ' When Unidad is null, the unit list selects "pieza".
                cmbUnidad.SelectedItem = IIf(IsDBNull(.Cells("Unidad").Value), "pieza", .Cells("Unidad").Value)

                _mainForm.CargarCodigosBarras(_dbConnection, grid_Codigos, _currentCode)

                CargarIngredientes()


                frPrecio.Visible = True
                frCaracteristicas.Visible = True
                frGrids.Visible = True

            End With
        End If

        _isEditing = False
        _filterText = ""
    End Sub

    Sub CargarIngredientes()
        ' Only the ingredients of the current product are selected, and the grid is cleared first
        ' so rows from the last product do not build up.
        Dim sql = "SELECT * FROM PR_Ingredientes WHERE Def_PR_Ingredientes_PR_Producto = " & _currentCode
        gridIngredientes.Rows.Clear()
        Dim Datos As System.Data.DataTableReader = _database.ConsultaBD_DataTableReader(sql)

        With gridIngredientes
            While Datos.Read
                Dim indice As Integer = .Rows.Add()

                ' Rows.Count - 1 is the row that was just added, the same index as indice.
                .Rows(.Rows.Count - 1).Cells("txtIngredientesId").Value = Datos("Def_PR_Ingredientes")
                .Rows(.Rows.Count - 1).Cells("txtIngredientesNombre").Value = Datos("Nombre")
                .Rows(.Rows.Count - 1).Cells("Descripcion").Value = Datos("Descripcion")
                .Rows(.Rows.Count - 1).Cells("txtIngredientesPrecio").Value = Datos("Precio")
            End While
        End With

    End Sub


    Sub CargarIngredientesDisponibles()
        Dim Evento As String = "SELECT * FROM PR_Ingredientes"
        Dim nuevoDS As New DataSet
        Dim nuevoDA As New OleDbDataAdapter(Evento, _dbConnection)

        nuevoDS.Reset()
        Dim Filas As Integer
        ' _ingredientsSource is given the same DataTable that the grid shows, so a filter set on
        ' it changes what gridIngDisponibles displays.
        Filas = nuevoDA.Fill(nuevoDS, "Tabla")
        gridIngDisponibles.DataSource = nuevoDS.Tables("Tabla")
        _ingredientsSource.DataSource = gridIngDisponibles.DataSource

    End Sub
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer
        If _ingredientsSource.DataSource Is Nothing Then Return 0
        Try
            Dim filtro As String = String.Empty

            ' For example, texto "to'm" with campo "Nombre" gives the filter "Nombre Like
            ' 'to''m*'", a prefix match with the quote doubled. Empty text gives an empty filter,
            ' which shows every row.
            If texto.Length > 0 Then filtro = String.Format("{0} Like '{1}*'", campo, texto.Replace("'", "''"))

            _ingredientsSource.Filter = filtro
            DataGridView.DataSource = _ingredientsSource.DataSource
            ' The result is the number of rows that pass the filter. If anything fails, a message
            ' box appears and 0 is returned.
            Return _ingredientsSource.Count
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, Nothing)
        End Try
        Return 0
    End Function


    Private Sub OpenTitleFile(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        ' The help file name is lblTitulo's text with "Configuración - " removed and then
        ' lowercased, so "Configuración - Productos" opens Ayuda\productos.pdf under the startup
        ' path. Nothing happens if the file does not exist.
        If IO.File.Exists(Application.StartupPath & "\Ayuda\" & LCase(Replace(Me.lblTitulo.Text, "Configuración - ", "")) & ".pdf") Then
            Dim path = System.Diagnostics.Process.Start(Application.StartupPath & "\Ayuda\" & LCase(Replace(Me.lblTitulo.Text, "Configuración - ", "")) & ".pdf")
        End If

    End Sub

    Private Sub OpenRegionalSettings(sender As Object, e As EventArgs) Handles Bandera.Click
        ' The regional settings form gets this form's connection, data source and settings, and it
        ' is shown without blocking this form.
        Dim frmConfRegional As New ConfRegional.frm_Principal(_dbConnection, _dataSource, _initialName, _resizer, _licenseKey)
        frmConfRegional.Show()
    End Sub

    Private Sub SelectNextProduct(sender As Object, e As EventArgs) Handles cmdSiguiente.Click
        If grid_Productos.RowCount > 0 Then
            ' The next index is the current row plus one, or 0 when there is no current row. On
            ' the last row it is clamped back, so the same product is shown again.
            Dim RowIndex As Long = If(grid_Productos.CurrentRow Is Nothing, 0, grid_Productos.CurrentRow.Index + 1)

            If RowIndex < grid_Productos.Rows.Count = False Then
                RowIndex = grid_Productos.Rows.Count - 1
            End If

            grid_Productos.ClearSelection()
            ' Setting CurrentCell moves the current row, and MostrarProducto then reads the
            ' product from that row.
            grid_Productos.CurrentCell = Me.grid_Productos.Rows(RowIndex).Cells("Nombre")
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub
End Class
