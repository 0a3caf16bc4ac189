' Searches products by name or code, lists the matches in grid_productos, and turns a clicked
' match into entries in the selection grids used for label printing. Each search clears
' grid_productos and then refills it. Clicking a row stores its index in _filaSeleccionada, keeps
' the row's code, stock and price in fields, and moves focus to the quantity box. Confirming a
' quantity then calls cargaretiquetasseleccionada. It copies that row into grid_seleccion and adds
' one row per label to grid_seleccion_2. The steps depend on shared fields (_productNameSearch,
' _currentProductId, _filaSeleccionada, _cantidadEtiquetas), so a search and a click must come
' before a quantity is confirmed.
Imports System.Data.OleDb
Imports StringPool

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ' 6.4. Consultar y Cargar los datos del productos en el datgrid


    ' 6.5. Selecciono el producto a imprimir la etiqueta y cargo en la seccion de productos seleccionados
    Public Sub Buscarproductopornombre()
        ' Reset so that a search with no matching rows leaves the field at 0 rather than an
        ' earlier id; after matches it holds the id of the last row read.
        _currentProductId = 0
        Dim CodigoArticulo As String
        Dim CodigoBarra As String
        Dim NombreProducto As String
        Dim precio As String
        Dim cantidadproducto As String
        Dim cantidadeitquetadoras As String
        Dim filaproducto As Integer
        ' The typed name is placed between two fixed query fragments, and each single quote is
        ' doubled so that an apostrophe in the name stays inside the SQL string literal instead of
        ' ending it.
        Dim strproductoPrincipal = EncodedStrings.ReadEncodedString(21030) & Replace(_productNameSearch, "'", "''") & EncodedStrings.ReadEncodedString(9063)
        ' The outer reader stays open for the whole loop, and each branch below runs its own query
        ' per row while it is open.
        Dim dr2 As OleDbDataReader = _database.ConsultaBD(strproductoPrincipal)
        Do While dr2.Read()
            ' Every later query in this iteration is keyed on this id, and it is also written to
            ' column 5 of each grid row it produces.
            _currentProductId = dr2(EncodedStrings.ReadEncodedString(5878))

            ' 6.5.1. verifico si es un articulo o equivalente
            If _productTypeFilter.Contains(EncodedStrings.ReadEncodedString(12044)) Or _productTypeFilter.Contains(EncodedStrings.ReadEncodedString(12065)) Or _productTypeFilter.Contains(EncodedStrings.ReadEncodedString(12084)) Or _productTypeFilter.Contains(EncodedStrings.ReadEncodedString(12099)) Then
                'Es un productos principal
                ' 6.5.1.1 Verificar Si el producto tiene Inventario
                If ProductExists(_currentProductId) Then
                    ' Main-product path, taken when the type filter contains one of four markers
                    ' and ProductExists accepts the id. Every row the detail query returns becomes
                    ' its own grid row, so one id can yield several rows.
                    Dim strbuscarproducto = EncodedStrings.ReadEncodedString(15429) & _currentProductId
                    Dim dr As OleDbDataReader = _database.ConsultaBD(strbuscarproducto)
                    Do While dr.Read()
                        NombreProducto = dr.Item(EncodedStrings.ReadEncodedString(16423))
                        ' IIf evaluates both branches, and a database null becomes an empty string
                        ' so that a string comparison or grid assignment gets text.
                        precio = IIf(IsDBNull(dr.Item(EncodedStrings.ReadEncodedString(12305))), "", dr.Item(EncodedStrings.ReadEncodedString(12305)))
                        cantidadproducto = IIf(IsDBNull(dr.Item(EncodedStrings.ReadEncodedString(12253))), "", dr.Item(EncodedStrings.ReadEncodedString(12253)))
                        CodigoBarra = IIf(IsDBNull(dr.Item(EncodedStrings.ReadEncodedString(18645))), "", dr.Item(EncodedStrings.ReadEncodedString(18645)))
                        CodigoArticulo = dr.Item(EncodedStrings.ReadEncodedString(16453))
                        CodigoBarra = IIf(IsDBNull(dr.Item(EncodedStrings.ReadEncodedString(18645))), "", dr.Item(EncodedStrings.ReadEncodedString(18645)))
                        ' RowCount read before Add is the index of the row about to be added: with
                        ' 3 rows, filaproducto is 3 and the new row is Rows(3).
                        filaproducto = grid_productos.RowCount
                        grid_productos.Rows.Add()
                        ' Column 0 shows the barcode when there is one, otherwise the article
                        ' code. The print text in the click handler is taken from this cell.
                        If CodigoBarra <> "" Then
                            grid_productos.Rows(filaproducto).Cells(0).Value = CodigoBarra
                        Else
                            grid_productos.Rows(filaproducto).Cells(0).Value = CodigoArticulo
                        End If

                        ' Column layout: 1 name, 2 stock, 3 price, 4 label count, 5 id. The
                        ' cell-click handler and cargaretiquetasseleccionada read these columns by
                        ' index.
                        grid_productos.Rows(filaproducto).Cells(1).Value = NombreProducto
                        grid_productos.Rows(filaproducto).Cells(2).Value = cantidadproducto
                        grid_productos.Rows(filaproducto).Cells(3).Value = precio
                        grid_productos.Rows(filaproducto).Cells(4).Value = cantidadeitquetadoras
                        grid_productos.Rows(filaproducto).Cells(5).Value = _currentProductId

                    Loop
                    ' Closed before the outer loop moves on, so each outer row opens a new detail
                    ' reader.
                    dr.Close()
                Else
                    'Entonces no tiene inventario buscara los equivalentes
                    'EN EL ANTIGUO NO SE TOMA EN CUENTA AQUI SE PONDRAN LOS EQUIVALENTES DE ESTA MANERA
                    NombreProducto = dr2.Item(EncodedStrings.ReadEncodedString(8465))
                    ' No-inventory case: the name, codes and label count come from the outer row
                    ' itself, and stock and price are left blank.
                    CodigoArticulo = dr2.Item(EncodedStrings.ReadEncodedString(8494))
                    CodigoBarra = IIf(IsDBNull(dr2.Item(EncodedStrings.ReadEncodedString(12366))), "", dr2.Item(EncodedStrings.ReadEncodedString(12366)))
                    cantidadeitquetadoras = IIf(IsDBNull(dr2.Item(EncodedStrings.ReadEncodedString(7221))), "", dr2.Item(EncodedStrings.ReadEncodedString(7221)))
                    filaproducto = grid_productos.RowCount
                    grid_productos.Rows.Add()
                    If CodigoBarra <> "" Then
                        grid_productos.Rows(filaproducto).Cells(0).Value = CodigoBarra
                    Else
                        grid_productos.Rows(filaproducto).Cells(0).Value = CodigoArticulo
                    End If

                    grid_productos.Rows(filaproducto).Cells(1).Value = NombreProducto
                    ' Blank stock and price carry through to the selection grids, because the
                    ' click handler and cargaretiquetasseleccionada copy these cells as they are.
                    grid_productos.Rows(filaproducto).Cells(2).Value = ""
                    grid_productos.Rows(filaproducto).Cells(3).Value = ""
                    grid_productos.Rows(filaproducto).Cells(4).Value = cantidadeitquetadoras
                    grid_productos.Rows(filaproducto).Cells(5).Value = _currentProductId
                End If
            Else
                'Es un producto Equivalente
                Dim strbuscarproducto = EncodedStrings.ReadEncodedString(21534) & _currentProductId
                ' Equivalent-product path: only the first row of this query is used (If rather
                ' than a loop), so it adds at most one grid row per outer row.
                Dim dr As OleDbDataReader = _database.ConsultaBD(strbuscarproducto)
                If dr.Read() Then

                    NombreProducto = dr.Item(EncodedStrings.ReadEncodedString(8465))
                    CodigoArticulo = dr.Item(EncodedStrings.ReadEncodedString(8494))
                    CodigoBarra = IIf(IsDBNull(dr.Item(EncodedStrings.ReadEncodedString(12366))), "", dr.Item(EncodedStrings.ReadEncodedString(12366)))
                    If CodigoBarra = "" Then
                        CodigoBarra = IIf(IsDBNull(dr.Item(EncodedStrings.ReadEncodedString(21003))), "", dr.Item(EncodedStrings.ReadEncodedString(21003)))
                    End If

                    cantidadeitquetadoras = IIf(IsDBNull(dr.Item(EncodedStrings.ReadEncodedString(7221))), "", dr.Item(EncodedStrings.ReadEncodedString(7221)))
                    filaproducto = grid_productos.RowCount
                    grid_productos.Rows.Add()
                    If CodigoBarra <> "" Then
                        grid_productos.Rows(filaproducto).Cells(0).Value = CodigoBarra
                    Else
                        grid_productos.Rows(filaproducto).Cells(0).Value = CodigoArticulo
                    End If

                    grid_productos.Rows(filaproducto).Cells(1).Value = NombreProducto
                    grid_productos.Rows(filaproducto).Cells(2).Value = ""
                    grid_productos.Rows(filaproducto).Cells(3).Value = ""
                    grid_productos.Rows(filaproducto).Cells(4).Value = cantidadeitquetadoras
                    grid_productos.Rows(filaproducto).Cells(5).Value = _currentProductId
                Else
                    ' When the equivalent query finds nothing, the outer row supplies the data, as
                    ' in the no-inventory case, so every outer row still produces a grid row.
                    NombreProducto = dr2.Item(EncodedStrings.ReadEncodedString(8465))
                    CodigoArticulo = dr2.Item(EncodedStrings.ReadEncodedString(8494))
                    CodigoBarra = IIf(IsDBNull(dr2.Item(EncodedStrings.ReadEncodedString(12366))), "", dr2.Item(EncodedStrings.ReadEncodedString(12366)))
                    cantidadeitquetadoras = IIf(IsDBNull(dr2.Item(EncodedStrings.ReadEncodedString(7221))), "", dr2.Item(EncodedStrings.ReadEncodedString(7221)))
                    filaproducto = grid_productos.RowCount
                    grid_productos.Rows.Add()
                    If CodigoBarra <> "" Then
                        grid_productos.Rows(filaproducto).Cells(0).Value = CodigoBarra
                    Else
                        grid_productos.Rows(filaproducto).Cells(0).Value = CodigoArticulo
                    End If

                    grid_productos.Rows(filaproducto).Cells(1).Value = NombreProducto
                    grid_productos.Rows(filaproducto).Cells(2).Value = ""
                    grid_productos.Rows(filaproducto).Cells(3).Value = ""
                    grid_productos.Rows(filaproducto).Cells(4).Value = cantidadeitquetadoras
                    grid_productos.Rows(filaproducto).Cells(5).Value = _currentProductId

                End If
                ' One close covers both sub-branches, because the reader was opened before the If.
                dr.Close()
            End If

        Loop
        ' Closed only after every outer row has been processed.
        dr2.Close()

    End Sub
#Region "Cargar Productos nuevamente"

    Private Sub txt_codigoproducto_TextChanged(sender As Object, e As EventArgs) Handles txt_codigoproducto.TextChanged

    End Sub

    Private Sub txt_nombreproducto_TextChanged(sender As Object, e As EventArgs) Handles txt_nombreproducto.TextChanged

    End Sub

    Private Sub txt_nombreproducto_Enter(sender As Object, e As EventArgs) Handles txt_nombreproducto.Click, txt_nombreproducto.Enter
        txt_codigoproducto.BackColor = _colorizer.ObtenercolorTextBox
        txt_nombreproducto.BackColor = _colorizer.ObtenerColor_Foco
        txt_codigoproducto.Text = ""
    End Sub

    Private Sub txt_codigoproducto_Enter(sender As Object, e As EventArgs) Handles txt_codigoproducto.Click, txt_codigoproducto.Enter
        txt_codigoproducto.BackColor = _colorizer.ObtenerColor_Foco
        txt_nombreproducto.BackColor = _colorizer.ObtenercolorTextBox
        txt_nombreproducto.Text = ""
    End Sub


    ' 6.4.5. Conulta para esto se DEbe general un evento enter Kedown para introducir las letras sobre los txt
    Private Sub OnProductCodeKeyDown(sender As Object, e As KeyEventArgs) Handles txt_codigoproducto.KeyDown

        ' The results grid and its title become visible on Enter even when the box is empty and no
        ' search runs.
        If e.KeyCode = Keys.Enter Then
            grid_productos.Visible = True
            lb_titulogrid.Visible = True
            If txt_codigoproducto.Text <> "" Then
                _filterText = txt_codigoproducto.Text
                ' Rows are removed from the front until none remain, so results from the previous
                ' search never mix with the new ones.
                Do While grid_productos.Rows.Count > 0
                    grid_productos.Rows.RemoveAt(0)
                Loop
                ' _filterText is set before this call, and the grid is already empty when it runs.
                Buscarproductoporcodigo()
            Else
                MsgBox("Ingrese codigo de Producto a Buscar. ")
            End If
        End If
    End Sub

    Private Sub OnProductNameSearch(sender As Object, e As EventArgs) Handles bt_buscarnombre.Click
        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        ' A button search clears the code box, so the name is the only active search text.
        txt_codigoproducto.Text = ""
        If txt_nombreproducto.Text <> "" Then

            _productNameSearch = txt_nombreproducto.Text
            ' Names of one or two characters do nothing: for "ab" the length is 2, so the old rows
            ' stay in the grid and no query runs.
            If _productNameSearch.Length > 2 Then
                Do While grid_productos.Rows.Count > 0
                    grid_productos.Rows.RemoveAt(0)
                Loop
                Buscarproductopornombre()
            End If
        Else
            Dim resp As MsgBoxResult
            resp = MsgBox("Ingrese el nombre del producto a Buscar. ")
        End If
    End Sub

    Private Sub OnProductNameKeyDown(sender As Object, e As KeyEventArgs) Handles txt_nombreproducto.KeyDown
        ' 6.4.6. Eliminar los Datos del Grid
        If e.KeyCode = Keys.Enter Then
            grid_productos.Visible = True
            lb_titulogrid.Visible = True
            If txt_nombreproducto.Text <> "" Then
                _productNameSearch = txt_nombreproducto.Text
                If _productNameSearch.Length > 2 Then
                    Do While grid_productos.Rows.Count > 0
                        grid_productos.Rows.RemoveAt(0)
                    Loop
                    Buscarproductopornombre()
                End If
            Else
                MsgBox("Ingrese el nombre del producto a Buscar. ")
            End If
        End If
    End Sub

#End Region

#Region "Seleccionar el producto para imprimir una etiqueta "

    ''' <summary>
    ''' Wired to both CellContentClick and CellClick. A click on the header row has RowIndex -1 and
    ''' is ignored.
    ''' </summary>
    Private Sub OnProductsGridCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_productos.CellContentClick, grid_productos.CellClick
        If e.RowIndex > -1 Then
            ' cargaretiquetasseleccionada
            ' copies from this row later, so it must be set before a quantity is confirmed.
            _filaSeleccionada = grid_productos.CurrentRow.Index

            ' Code, stock and price are kept in fields. Stock and price are empty strings for rows
            ' built from the no-inventory or equivalent paths.
            _printText = grid_productos.Rows(_filaSeleccionada).Cells(0).Value.ToString()
            _stockSeleccionado = grid_productos.Rows(_filaSeleccionada).Cells(2).Value.ToString()
            _precioSeleccionado = grid_productos.Rows(_filaSeleccionada).Cells(3).Value.ToString()

            ' The index is read again from CurrentRow, which still gives the same value as above.
            _filaSeleccionada = grid_productos.CurrentRow.Index
            lb_nombreproducto.Text = grid_productos.Rows(_filaSeleccionada).Cells(1).Value.ToString()


            ' Moves the user straight to the quantity box. The result of Focus is not used.
            Dim focus As Boolean = txt_cantidadetiquetas.Focus()
            txt_cantidadetiquetas.BackColor = _colorizer.ObtenerColor_Foco
            txt_codigoproducto.BackColor = _colorizer.ObtenercolorTextBox
            txt_nombreproducto.BackColor = _colorizer.ObtenercolorTextBox
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Lets digits and control keys such as Backspace through and swallows every other key. This
    ''' keeps the quantity text parseable by Val.
    ''' </summary>
    Private Sub OnQuantityKeyPress(sender As Object, e As KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf (Char.IsControl(e.KeyChar)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub


    Private Sub bt_confirmarcantidad_Click(sender As Object, e As EventArgs) Handles bt_confirmarcantidad.Click
        If txt_cantidadetiquetas.Text.Length > 0 Then
            _cantidadEtiquetas = txt_cantidadetiquetas.Text
            cargaretiquetasseleccionada()
            txt_cantidadetiquetas.Text = ""
            Dim focus As Boolean = txt_codigoproducto.Focus()
            txt_codigoproducto.BackColor = _colorizer.ObtenerColor_Foco
            txt_cantidadetiquetas.BackColor = _colorizer.ObtenercolorTextBox
            lb_nombreproducto.Text = ""
            txt_nombreproducto.Text = ""
            txt_codigoproducto.Text = ""
        End If

        grid_productos.Visible = False
        lb_titulogrid.Visible = False
    End Sub


    ''' <summary>
    ''' Works on the row at _filaSeleccionada, so a cell click must have set that index first. Each
    ''' call appends to the grids and never replaces earlier entries.
    ''' </summary>
    Public Sub cargaretiquetasseleccionada()
        Dim cantidadcodigos As Integer
        Dim contador As Integer
        Dim cantprecio As Double
        Dim contprecio As Double

        ' Same index-before-Add pattern: the new row's index equals the old row count.
        cantidadcodigos = grid_seleccion.RowCount
        grid_seleccion.Rows.Add()
        grid_seleccion.Rows(cantidadcodigos).Cells(0).Value = grid_productos.Rows(_filaSeleccionada).Cells(0).Value
        grid_seleccion.Rows(cantidadcodigos).Cells(1).Value = grid_productos.Rows(_filaSeleccionada).Cells(1).Value
        grid_seleccion.Rows(cantidadcodigos).Cells(2).Value = grid_productos.Rows(_filaSeleccionada).Cells(2).Value
        grid_seleccion.Rows(cantidadcodigos).Cells(3).Value = grid_productos.Rows(_filaSeleccionada).Cells(3).Value
        grid_seleccion.Rows(cantidadcodigos).Cells(4).Value = grid_productos.Rows(_filaSeleccionada).Cells(4).Value
        ' The typed quantity goes in column 5, which shifts the product id to column 6 in this
        ' grid.
        grid_seleccion.Rows(cantidadcodigos).Cells(5).Value = _cantidadEtiquetas
        grid_seleccion.Rows(cantidadcodigos).Cells(6).Value = grid_productos.Rows(_filaSeleccionada).Cells(5).Value

        ' Val reads leading digits: "3" gives 3, and the loop adds three rows. An empty string
        ' gives 0, and 1 To 0 runs no iterations, so grid_seleccion_2 gets nothing.
        cantprecio = Val(_cantidadEtiquetas)
        For contprecio = 1 To cantprecio
            contador = grid_seleccion_2.RowCount
            grid_seleccion_2.Rows.Add()
            grid_seleccion_2.Rows(contador).Cells(0).Value = grid_seleccion.Rows(cantidadcodigos).Cells(0).Value
            grid_seleccion_2.Rows(contador).Cells(1).Value = grid_seleccion.Rows(cantidadcodigos).Cells(1).Value
            grid_seleccion_2.Rows(contador).Cells(2).Value = grid_seleccion.Rows(cantidadcodigos).Cells(2).Value
            grid_seleccion_2.Rows(contador).Cells(3).Value = grid_seleccion.Rows(cantidadcodigos).Cells(3).Value
            grid_seleccion_2.Rows(contador).Cells(4).Value = grid_seleccion.Rows(cantidadcodigos).Cells(4).Value
            ' Each per-label row carries quantity 1, so grid_seleccion_2 has one row per label to
            ' print while grid_seleccion keeps the total.
            grid_seleccion_2.Rows(contador).Cells(5).Value = 1
            grid_seleccion_2.Rows(contador).Cells(6).Value = grid_seleccion.Rows(cantidadcodigos).Cells(6).Value
        Next contprecio

    End Sub


    ''' <summary>
    ''' Enter does what the confirm button does, but without the length check and without hiding the
    ''' results grid. An empty box still adds a row to grid_seleccion with an empty quantity and
    ''' none to grid_seleccion_2.
    ''' </summary>
    Private Sub OnQuantityKeyDown(sender As Object, e As KeyEventArgs) Handles txt_cantidadetiquetas.KeyDown
        If e.KeyCode = Keys.Enter Then
            _cantidadEtiquetas = txt_cantidadetiquetas.Text
            cargaretiquetasseleccionada()
            txt_cantidadetiquetas.Text = ""
            txt_nombreproducto.Text = ""
            txt_codigoproducto.Text = ""
            ' Focus goes back to the code box after each confirmation, ready for the next product
            ' search.
            Dim focus As Boolean = txt_codigoproducto.Focus()
            txt_codigoproducto.BackColor = _colorizer.ObtenerColor_Foco
            txt_cantidadetiquetas.BackColor = _colorizer.ObtenercolorTextBox
            lb_nombreproducto.Text = ""
        End If
    End Sub
End Class
