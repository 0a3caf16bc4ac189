' Fills a label-printing form with products that the user can pick for printing. On load it
' creates the database wrapper and the label helper, sizes both grids' columns as percentages of
' their width, and shows the cost and stock columns only when the product-type filter contains one
' of four fixed names. Listing all products clears the grid, then calls cargartodosproductos. For
' filtered types, that method expands each permitted product into rows from the EAN table.
' Searching by code stores the typed text in _filterText and hands off to Buscarproductoporcodigo.
Imports System.Data.OleDb
Imports Utilidades

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    Private Sub InitializeForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wrapper must exist before the helper is built, because the helper receives it.
        _database = New ConexionBD(_connection)
        _labelHelper = New Utilidades1(_database, _disk, _labelPrinterName, _productTypeFilter, Application.StartupPath)

        ' Widths are percentages of the grid width, converted to Integer. For a 500-pixel grid,
        ' column 0 gets 100, column 1 gets 199.5 rounded to 200, and columns 2 and 3 get 50 each.
        grid_productos.Columns(0).Width = grid_productos.Width * 20 / 100
        grid_productos.Columns(1).Width = grid_productos.Width * (39.9) / 100
        grid_productos.Columns(2).Width = (grid_productos.Width * 10) / 100
        grid_productos.Columns(3).Width = (grid_productos.Width * 10) / 100
        grid_productos.Columns(4).Width = (grid_productos.Width * 20) / 100

        grid_seleccion.Columns(0).Width = (grid_seleccion.Width * 15) / 100
        grid_seleccion.Columns(1).Width = (grid_seleccion.Width * 35) / 100
        grid_seleccion.Columns(2).Width = (grid_seleccion.Width * 10) / 100
        grid_seleccion.Columns(3).Width = grid_seleccion.Width * (10) / 100
        grid_seleccion.Columns(4).Width = grid_seleccion.Width * 20 / 100
        grid_seleccion.Columns(5).Width = (grid_seleccion.Width * 10) / 100
        ' Column 6 gets only a hundredth of a percent. On a 500-pixel grid that is 0.05, which
        ' rounds to 0.
        grid_seleccion.Columns(6).Width = grid_seleccion.Width * (0.01) / 100


        ' VB's Or has no short-circuit, so all four Contains calls run. The same four-name test is
        ' repeated in cargartodosproductos.
        If _productTypeFilter.Contains("Cassis Mallorca") Or _productTypeFilter.Contains("Cassis Ibiza") Or _productTypeFilter.Contains("Evvorio Norvitia") Or _productTypeFilter.Contains("Mallorca SPA I") Then
            grid_productos.Columns(2).Visible = True
            grid_productos.Columns(3).Visible = True
            grid_seleccion.Columns(2).Visible = True
            grid_seleccion.Columns(3).Visible = True
        Else
            grid_productos.Columns(2).Visible = False
            grid_productos.Columns(3).Visible = False
            grid_seleccion.Columns(2).Visible = False
            grid_seleccion.Columns(3).Visible = False
            ' The hidden columns still report their widths, so the name column absorbs them. For a
            ' 500-pixel grid that is 200 + 50 + 50 = 300.
            grid_productos.Columns(1).Width = grid_productos.Columns(1).Width + grid_productos.Columns(2).Width + grid_productos.Columns(3).Width
            grid_seleccion.Columns(1).Width = grid_seleccion.Columns(1).Width + grid_seleccion.Columns(2).Width + grid_seleccion.Columns(3).Width
        End If

        pantallainicial()
        fr_horizontal.BackColor = _colorizer.ObtenerColor_Barras
        GroupBox1.ForeColor = _colorizer.Obtenercolorletra
        GroupBox2.ForeColor = _colorizer.Obtenercolorletra

    End Sub
    ''' <summary>
    ''' Reloads the label-model combo and clears the product name. It also places the quantity box
    ''' level with Button1 and lines up the label, confirm button and name label against that box.
    ''' </summary>
    Public Sub pantallainicial()
        cargarcombotipoetiquetas()
        lb_nombreproducto.Text = ""
        txt_codigoproducto.Focus()
        txt_codigoproducto.BackColor = _colorizer.ObtenerColor_Foco
        txt_cantidadetiquetas.Top = Button1.Top
        lb_cantidad.Left = txt_cantidadetiquetas.Left - lb_cantidad.Width
        ' Puts the label's top at the vertical midpoint of the quantity box.
        lb_cantidad.Top = txt_cantidadetiquetas.Top + txt_cantidadetiquetas.Height / 2
        bt_confirmarcantidad.Height = txt_cantidadetiquetas.Height
        bt_confirmarcantidad.Top = txt_cantidadetiquetas.Top
        lb_nombreproducto.Left = txt_cantidadetiquetas.Left

    End Sub

    Public Sub cargarcombotipoetiquetas()
        ' The flag stays False while the combo is rebound and becomes True only after
        ' SelectedIndex is reset. Code that checks it can therefore ignore selection changes
        ' caused by binding.
        _comboLoaded = False
        Dim dat As New DataSet
        Dim consulta As String = "Select tiposetiquetascopy.id, tiposetiquetascopy.nombre from tiposetiquetascopy inner join relacion_etiquetas_clientes on tiposetiquetascopy.id = relacion_etiquetas_clientes.id_tipo_etiqueta where relacion_etiquetas_clientes.id_cliente = "
        Dim adaptador As New OleDbDataAdapter(consulta, _connection)
        dat.Reset()
        adaptador.Fill(dat, "T")
        cb_modeloetiquetas.DataSource = dat.Tables("T")
        cb_modeloetiquetas.DisplayMember = "nombre"
        cb_modeloetiquetas.ValueMember = "id"
        ' Leaves no label model selected after each reload.
        cb_modeloetiquetas.SelectedIndex = -1
        _comboLoaded = True
    End Sub
    Private Sub OnCloseClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_salir_imprimir.Click
        ' Clears the shared instance and label index before closing, so they start fresh next
        ' time.
        _instance = Nothing
        _labelIndex = 0
        Me.Close()

    End Sub
    ''' <summary>
    ''' Returns True when at least one permission row matches the product id. The reader is closed
    ''' on both outcomes before returning.
    ''' </summary>
    Friend Function ProductExists(existeproducto As Long) As Boolean
        Dim consulta As String
        Dim lector As OleDbDataReader
        Dim resultado As Boolean = False

        consulta = "Select * from permisos_productos_clientes3 where id_producto = " & existeproducto
        lector = _database.ConsultaBD(consulta)
        resultado = False
        If lector.Read Then
            resultado = True
        End If
        lector.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Walks active, print-accepting products in name order. Afterwards _currentProductId holds the
    ''' last product read, or stays 0 when there are none.
    ''' </summary>
    Public Sub cargartodosproductos()
        _currentProductId = 0
        Dim consulta As String
        Dim lector As OleDbDataReader

        Dim codigo, nombre, existencias, referencia As String
        Dim coste As String
        Dim fila As Integer

        consulta = "Select * from productos7 where productos7.activa = 1 and productos7.aceptaimp = 1 order by nombre asc"

        lector = _database.ConsultaBD(consulta)
        While lector.Read
            ' This id drives both the permission check and the EAN lookup below.
            _currentProductId = lector.Item("id")
            If _productTypeFilter.Contains("Cassis Mallorca") Or _productTypeFilter.Contains("Cassis Ibiza") Or _productTypeFilter.Contains("Evvorio Norvitia") Or _productTypeFilter.Contains("Mallorca SPA I") Then
                ' ProductExists and the EAN query open readers while lector is still open, so the
                ' connection must allow nested readers.
                If ProductExists(_currentProductId) Then
                    consulta = "Select * from productos_ean8_copy where id_producto = " & _currentProductId
                    Dim lector1 As OleDbDataReader = _database.ConsultaBD(consulta)
                    ' A product yields one grid row per matching EAN row, or none if it has no EAN
                    ' rows.
                    While lector1.Read
                        nombre = lector1.Item("Nombre")
                        existencias = lector1.Item("stock")
                        coste = lector1.Item("coste")
                        referencia = lector1.Item("codigo")
                        codigo = lector1.Item("ean")
                        ' RowCount taken before Add is the index of the new row. With 3 rows, fila
                        ' is 3.
                        fila = grid_productos.RowCount
                        grid_productos.Rows.Add()
                        grid_productos.Rows(fila).Cells(0).Value = codigo
                        grid_productos.Rows(fila).Cells(1).Value = nombre
                        grid_productos.Rows(fila).Cells(2).Value = coste
                        grid_productos.Rows(fila).Cells(3).Value = existencias
                        grid_productos.Rows(fila).Cells(4).Value = referencia
                    End While
                    lector1.Close()
                Else
                    ' Without a permission row, the product row is used directly. Cost and stock
                    ' stay blank and column 4 gets the Stock field.
                    nombre = lector.Item("Nombre")
                    codigo = lector.Item("codigo")
                    referencia = lector.Item("Stock")
                    fila = grid_productos.RowCount
                    grid_productos.Rows.Add()
                    grid_productos.Rows(fila).Cells(0).Value = codigo
                    grid_productos.Rows(fila).Cells(1).Value = nombre
                    grid_productos.Rows(fila).Cells(2).Value = ""
                    grid_productos.Rows(fila).Cells(3).Value = ""
                    grid_productos.Rows(fila).Cells(4).Value = referencia
                End If
            Else
                ' Outside the four names, every product is listed from its own row with the same
                ' blank cost and stock cells.
                nombre = lector.Item("Nombre")
                codigo = lector.Item("codigo")
                referencia = lector.Item("Stock")
                fila = grid_productos.RowCount
                grid_productos.Rows.Add()
                grid_productos.Rows(fila).Cells(0).Value = codigo
                grid_productos.Rows(fila).Cells(1).Value = nombre
                grid_productos.Rows(fila).Cells(2).Value = ""
                grid_productos.Rows(fila).Cells(3).Value = ""
                grid_productos.Rows(fila).Cells(4).Value = referencia
            End If


        End While
        lector.Close()
    End Sub
    Private Sub ShowAllProducts(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ver_todos.Click
        ' Records the grid's position relative to the form and the quantity box size before
        ' reloading.
        _gridLocation = New Point(Me.Left + grid_productos.Left + 3, Me.Top + grid_productos.Top + 23)
        _tamañoCajaCantidad = txt_cantidadetiquetas.Size
        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        ' Removing index 0 until the count reaches 0 empties the grid, so repeated clicks never
        ' duplicate rows.
        While grid_productos.Rows.Count > 0
            grid_productos.Rows.RemoveAt(0)
        End While
        _currentProductId = 0
        cargartodosproductos()

    End Sub
    ''' <summary>
    ''' Clears the name search box. An empty code shows a message and leaves the grid's rows
    ''' untouched.
    ''' </summary>
    Private Sub SearchByCode(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_buscarcodigo.Click
        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        txt_nombreproducto.Text = ""
        If txt_codigoproducto.Text <> "" Then
            _filterText = txt_codigoproducto.Text

            While grid_productos.Rows.Count > 0
                grid_productos.Rows.RemoveAt(0)
            End While
            Buscarproductoporcodigo()
        Else
            MsgBox("Texto no válido.")
        End If

    End Sub
End Class
