' Lets the user find products for label printing by barcode or by name, list them in
' grid_productos, pick one and confirm how many labels it needs. A name search runs
' Buscarproductopornombre, which reads the matching product codes and, for each code, fills grid
' rows from the producto table or from listadoempresas; the code search hands the text to
' Buscarproductoporcodigo through filtro. Clicking a grid row copies its code, name and price into
' the selected-product fields and moves focus to the quantity box; confirming stores the quantity,
' calls cargaretiquetasseleccionada and resets the inputs. The two search boxes exclude each
' other: entering one clears the other. Grid columns are used by position: 0 brand or name, 1
' short name, 2 factor, 3 price, 4 long description, 5 product code.
Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    Dim Co As Colorear
    ''' <summary>
    ''' Match-mode flag read by Buscarproductopornombre; when it holds no P or p, the name search is
    ''' a contains match.
    ''' </summary>
    Dim filtinombre As String = ""
    Dim BD As ConexionBD
    Dim filtro As String
    ''' <summary>
    ''' Code of the product currently being shown; reset to 0 at the start of each name search and
    ''' reused in every follow-up query for that match.
    ''' </summary>
    Dim codigobuscar As Long
    ''' <summary>
    ''' Copied from the name box by the search button and the Enter handler before they check its
    ''' length.
    ''' </summary>
    Dim nombrebuscar As String
    Dim filagrid As Integer
    ''' <summary>
    ''' The next three fields are filled as text from grid columns 5, 1 and 3 of the clicked row.
    ''' </summary>
    Dim codigoproductoseleccionado As String
    Dim nombreproductoseleccionado As String
    Dim precioproductoseleccionado As String
    Dim cantidadetiqueta As String

    Public Sub Buscarproductopornombre()

        codigobuscar = 0
        Dim nombreproducto As String
        Dim marca As String
        Dim producto As String
        Dim pr_precio As String
        Dim factor As String
        Dim pr_grande As String

        ' The default pattern is a contains match, '%text%'. Single quotes in the text are doubled
        ' so they stay inside the SQL literal.
        Dim consulta_codigos_relacionados = "SELECT pr_codigo_barra,pr_codigo_producto FROM producto WHERE pr_nombre_corto LIKE '%" & nombrebuscar.Replace("'", "''") & "%'"

        ' Any uppercase P, or 'p%', selects a prefix match ('text%'); because 'P' alone already
        ' matches, '%P' lands here too. The ElseIf therefore only sees values with a lowercase p
        ' and no uppercase P, and builds a suffix match. Example: filtinombre 'p' with text
        ' 'ARROZ' gives LIKE '%ARROZ'.
        If filtinombre.Contains("P%") Or filtinombre.Contains("p%") Or filtinombre.Contains("P") Then
            consulta_codigos_relacionados = "SELECT pr_codigo_barra,pr_codigo_producto FROM producto WHERE pr_nombre_corto LIKE '" & nombrebuscar.Replace("'", "''") & "%'"
        ElseIf filtinombre.Contains("%P") Or filtinombre.Contains("%p") Or filtinombre.Contains("p") Then
            consulta_codigos_relacionados = "SELECT pr_codigo_barra,pr_codigo_producto FROM producto WHERE pr_nombre_corto LIKE '%" & nombrebuscar.Replace("'", "''") & "'"
        End If

        Dim dtcodigos_relacionados As DataTableReader = BD.ConsultaBD_DataTableReader(consulta_codigos_relacionados)

        ' Each matching producto row yields one code, and the inner queries open a second reader
        ' while this one is still open.
        While dtcodigos_relacionados.Read()
            codigobuscar = dtcodigos_relacionados.Item("pr_codigo_producto")
            ' Same uppercase P or 'p%' test as the query choice, so prefix-mode searches read
            ' straight from producto while the other modes go through listadoempresas.
            If filtinombre.Contains("P%") Or filtinombre.Contains("p%") Or filtinombre.Contains("%P%") Or filtinombre.Contains("P") Then
                ' FiltroString decides, for each code, whether the full producto rows with price
                ' and conversion factor are shown, or one row with those two columns left blank.
                If FiltroString(codigobuscar) Then

                    Dim consulta_codigosunicos = "SELECT * FROM producto WHERE pr_codigo_producto=" & codigobuscar
                    Dim dtlistado = BD.ConsultaBD_DataTableReader(consulta_codigosunicos)
                    ' One grid row is added for every producto row with this code, not just the
                    ' first.
                    While dtlistado.Read
                        producto = dtlistado.Item("pr_nombre_corto")
                        ' Null columns become empty strings, so the grid cells always get text
                        ' that the row-click handler can call ToString on.
                        pr_precio = IIf(IsDBNull(dtlistado.Item("pr_precio")), "", (dtlistado.Item("pr_precio")))
                        factor = IIf(IsDBNull(dtlistado.Item("pr_factor_conversion")), "", (dtlistado.Item("pr_factor_conversion")))
                        marca = IIf(IsDBNull(dtlistado.Item("pr_marca")), "", (dtlistado.Item("pr_marca")))
                        nombreproducto = dtlistado.Item("pr_nombre_corto")
                        pr_grande = IIf(IsDBNull(dtlistado.Item("pr_descrip_grande")), "", (dtlistado.Item("pr_descrip_grande")))
                        marca = IIf(IsDBNull(dtlistado.Item("pr_marca")), "", (dtlistado.Item("pr_marca")))

                        'Agrego Fila al grid del buscador

                        Dim n As Integer
                        ' The row count taken before Add is used as the index of the row being
                        ' appended.
                        n = grid_productos.RowCount
                        grid_productos.Rows.Add()
                        ' Column 0 shows the brand when there is one, otherwise the short name.
                        If marca <> "" Then
                            grid_productos.Rows(n).Cells(0).Value = marca

                        Else
                            grid_productos.Rows(n).Cells(0).Value = nombreproducto

                        End If

                        grid_productos.Rows(n).Cells(1).Value = producto

                        grid_productos.Rows(n).Cells(2).Value = factor

                        grid_productos.Rows(n).Cells(3).Value = pr_precio
                        grid_productos.Rows(n).Cells(4).Value = pr_grande
                        grid_productos.Rows(n).Cells(5).Value = codigobuscar

                    End While
                    dtlistado.Close()

                Else

                    ' Only the first producto row for the code is read, and factor and price stay
                    ' blank in the grid row it produces.
                    Dim dtproducto = BD.ConsultaBD_DataTableReader("SELECT * FROM producto WHERE pr_codigo_producto=" & codigobuscar)
                    dtproducto.Read()
                    producto = dtproducto.Item("pr_nombre_corto")
                    nombreproducto = dtproducto.Item("pr_nombre_corto")
                    marca = IIf(IsDBNull(dtproducto.Item("pr_marca")), "", (dtproducto.Item("pr_marca")))
                    pr_grande = IIf(IsDBNull(dtproducto.Item("pr_descrip_grande")), "", (dtproducto.Item("pr_descrip_grande")))
                    dtproducto.Close()

                    'Agrego Fila al grid del buscador

                    Dim n As Integer
                    n = grid_productos.RowCount
                    grid_productos.Rows.Add()
                    If marca <> "" Then
                        grid_productos.Rows(n).Cells(0).Value = marca

                    Else
                        grid_productos.Rows(n).Cells(0).Value = nombreproducto

                    End If

                    grid_productos.Rows(n).Cells(1).Value = producto

                    grid_productos.Rows(n).Cells(2).Value = ""

                    grid_productos.Rows(n).Cells(3).Value = ""
                    grid_productos.Rows(n).Cells(4).Value = pr_grande
                    grid_productos.Rows(n).Cells(5).Value = codigobuscar

                End If
            Else

                Dim consulta = "SELECT * FROM listadoempresas WHERE cj_codigo_producto=" & codigobuscar & " AND pr_id_empresa =0"
                ' Each branch assigns the same text as the default, so the mode does not change
                ' this query: it asks for listadoempresas rows with pr_id_empresa 0 for this code.
                If filtinombre.Contains("P%") Or filtinombre.Contains("p%") Or filtinombre.Contains("P") Then
                    consulta = "SELECT * FROM listadoempresas WHERE cj_codigo_producto= " & codigobuscar & " AND pr_id_empresa =0"
                ElseIf filtinombre.Contains("%P") Or filtinombre.Contains("%p") Or filtinombre.Contains("p") Then
                    consulta = "SELECT * FROM listadoempresas WHERE cj_codigo_producto= " & codigobuscar & " AND pr_id_empresa =0"

                End If
                Dim dtlistado0 = BD.ConsultaBD_DataTableReader(consulta)
                ' Only the first listadoempresas row for the code is used. With none, the row
                ' comes from the producto table instead.
                If dtlistado0.Read Then
                    producto = dtlistado0.Item("pr_nombre_corto")
                    ' This branch is reached only when filtinombre has no uppercase P and is not
                    ' 'p%', so the test is true exactly when it holds a lowercase p. In that case
                    ' column 0 shows the brand or stays blank; otherwise cj_nom_cas is the
                    ' fallback.
                    If filtinombre.Contains("P%") Or filtinombre.Contains("p%") Or filtinombre.Contains("P") Or filtinombre.Contains("%P") Or filtinombre.Contains("%p") Or filtinombre.Contains("p") Then
                        nombreproducto = ""
                    Else
                        nombreproducto = dtlistado0.Item("cj_nom_cas")
                    End If

                    ' The brand comes from cj_mar_nombre and falls back to pr_marca when that is
                    ' null or empty.
                    marca = IIf(IsDBNull(dtlistado0.Item("cj_mar_nombre")), "", (dtlistado0.Item("cj_mar_nombre")))
                    If marca = "" Then
                        marca = IIf(IsDBNull(dtlistado0.Item("pr_marca")), "", (dtlistado0.Item("pr_marca")))
                    End If
                    pr_grande = IIf(IsDBNull(dtlistado0.Item("pr_descrip_grande")), "", (dtlistado0.Item("pr_descrip_grande")))

                    'Agrego Fila al grid del buscador

                    Dim n As Integer
                    n = grid_productos.RowCount
                    grid_productos.Rows.Add()
                    If marca <> "" Then
                        grid_productos.Rows(n).Cells(0).Value = marca

                    Else
                        grid_productos.Rows(n).Cells(0).Value = nombreproducto

                    End If

                    grid_productos.Rows(n).Cells(1).Value = producto

                    grid_productos.Rows(n).Cells(2).Value = ""

                    grid_productos.Rows(n).Cells(3).Value = ""


                    grid_productos.Rows(n).Cells(4).Value = pr_grande
                    grid_productos.Rows(n).Cells(5).Value = codigobuscar

                Else
                    ' With no listadoempresas row, the same grid columns are filled from the
                    ' producto table instead.
                    Dim dtproducto = BD.ConsultaBD_DataTableReader("SELECT * FROM producto WHERE pr_codigo_producto=" & codigobuscar)
                    dtproducto.Read()
                    producto = dtproducto.Item("pr_nombre_corto")
                    If filtinombre.Contains("P%") Or filtinombre.Contains("p%") Or filtinombre.Contains("P") Or filtinombre.Contains("%P") Or filtinombre.Contains("%p") Or filtinombre.Contains("p") Then
                        nombreproducto = ""
                    Else
                        nombreproducto = dtproducto.Item("pr_nombre_corto")
                    End If

                    marca = IIf(IsDBNull(dtproducto.Item("pr_marca")), "", (dtproducto.Item("pr_marca")))
                    pr_grande = IIf(IsDBNull(dtproducto.Item("pr_descrip_grande")), "", (dtproducto.Item("pr_descrip_grande")))
                    dtproducto.Close()

                    'Agrego Fila al grid del buscador

                    Dim n As Integer
                    n = grid_productos.RowCount
                    Dim afilado As Integer
                    afilado = grid_productos.Rows.Add()
                    If marca <> "" Then
                        grid_productos.Rows(n).Cells(0).Value = marca

                    Else
                        grid_productos.Rows(n).Cells(0).Value = nombreproducto

                    End If

                    grid_productos.Rows(n).Cells(1).Value = producto

                    grid_productos.Rows(n).Cells(2).Value = ""

                    grid_productos.Rows(n).Cells(3).Value = ""


                    grid_productos.Rows(n).Cells(4).Value = pr_grande
                    grid_productos.Rows(n).Cells(5).Value = codigobuscar

                End If
                ' dtlistado0 is closed here after either branch; the fallback reader has already
                ' been closed inside its own branch.
                dtlistado0.Close()

            End If

        End While
        dtcodigos_relacionados.Close()

    End Sub
    Private Sub txt_codigoproducto_TextChanged(sender As Object, e As EventArgs) Handles txt_codigoproducto.TextChanged

    End Sub

    Private Sub txt_nombreproducto_TextChanged(sender As Object, e As EventArgs) Handles txt_nombreproducto.TextChanged

    End Sub

    ''' <summary>
    ''' Handles both Click and Enter. The focus colour moves to the name box and the code box is
    ''' cleared, so only one search input holds text at a time.
    ''' </summary>
    Private Sub txt_nombreproducto_Click(sender As Object, e As EventArgs) Handles txt_nombreproducto.Click, txt_nombreproducto.Enter
        txt_codigoproducto.BackColor = Co.ObtenercolorTextBox
        txt_nombreproducto.BackColor = Co.ObtenerColor_Foco
        txt_codigoproducto.Text = ""
    End Sub

    Private Sub txt_codigoproducto_Click(sender As Object, e As EventArgs) Handles txt_codigoproducto.Click, txt_codigoproducto.Enter
        txt_codigoproducto.BackColor = Co.ObtenerColor_Foco
        txt_nombreproducto.BackColor = Co.ObtenercolorTextBox
        txt_nombreproducto.Text = ""
    End Sub

    Private Sub txt_codigoproducto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_codigoproducto.KeyDown
        ' Enter shows the grid and its title even when the box is empty and only the message
        ' appears.
        If e.KeyCode = Keys.Enter Then
            'Colocamos visible el grid y la etiqueta titulo del grid 
            grid_productos.Visible = True
            lb_titulogrid.Visible = True
            If txt_codigoproducto.Text <> "" Then
                filtro = txt_codigoproducto.Text
                'Vaciamos el grid
                While grid_productos.Rows.Count > 0
                    grid_productos.Rows.RemoveAt(0)
                End While
                ' filtro is set just before this call with the text of the code box.
                Buscarproductoporcodigo()
            Else
                MsgBox("DEBE DE ESCRIBIR ALGUN CODIGO DE BARRAS DEL PRODUCTO O CANTIDAD DE LA ETIQUETA PARA SELECCIONAR EL PRODUCTO Y SU CANTIDAD")
            End If
        End If

    End Sub

    Private Sub bt_buscarnombre_Click(sender As Object, e As EventArgs) Handles bt_buscarnombre.Click

        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        ' The code box is cleared so the name search is the only active input.
        txt_codigoproducto.Text = ""
        If txt_nombreproducto.Text <> "" Then
            nombrebuscar = txt_nombreproducto.Text
            ' Names of one or two characters are ignored: nothing is searched and the grid keeps
            ' its previous rows. Example: 'AR' does nothing, while 'ARR' runs the search.
            If nombrebuscar.Length > 2 Then

                'Vaciamos el grid
                While grid_productos.Rows.Count > 0
                    grid_productos.Rows.RemoveAt(0)
                End While

                Buscarproductopornombre()
            End If
        Else
            ' An empty name box clears the grid and lists every product instead.
            While grid_productos.Rows.Count > 0
                grid_productos.Rows.RemoveAt(0)
            End While
            cargartodosproductos()
        End If

    End Sub


    Private Sub txt_nombreproducto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_nombreproducto.KeyDown
        If e.KeyCode = Keys.Enter Then
            'Colocamos visible el grid y la etiqueta titulo del grid 
            grid_productos.Visible = True
            lb_titulogrid.Visible = True
            If txt_nombreproducto.Text <> "" Then
                nombrebuscar = txt_nombreproducto.Text
                ' Same minimum of three characters as the search button.
                If nombrebuscar.Length > 2 Then

                    'Vaciamos el grid
                    While grid_productos.Rows.Count > 0
                        grid_productos.Rows.RemoveAt(0)
                    End While

                    Buscarproductopornombre()
                End If
            Else
                ' Unlike the search button, an empty name box here only shows a message and loads
                ' nothing.
                Dim messa As MsgBoxResult
                messa = MsgBox("DEBE DE ESCRIBIR ALGUN NOMBRE DEL PRODUCTO O CANTIDAD DE LA ETIQUETA PARA SELECCIONAR EL PRODUCTO Y SU CANTIDAD")

            End If
        End If

    End Sub

    Private Sub grid_productos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_productos.CellContentClick, grid_productos.CellClick
        ' RowIndex -1 is the header row, so header clicks select nothing. Both CellClick and
        ' CellContentClick are handled, so a click on cell content runs this twice with the same
        ' result.
        If e.RowIndex > -1 Then

            ' The row is taken from CurrentRow rather than from e.RowIndex.
            filagrid = grid_productos.CurrentRow.Index

            codigoproductoseleccionado = grid_productos.Rows(filagrid).Cells(5).Value.ToString()
            nombreproductoseleccionado = grid_productos.Rows(filagrid).Cells(1).Value.ToString()
            ' Price is the text in column 3, which is empty for rows that were filled without a
            ' price.
            precioproductoseleccionado = grid_productos.Rows(filagrid).Cells(3).Value.ToString()
            Indice_Grid_Producto = filagrid
            lb_nombreproducto.Text = grid_productos.Rows(filagrid).Cells(1).Value.ToString()
            ' Moves focus to the quantity box so the count can be typed right after picking a row.
            Dim foco_elegido = txt_cantidadetiquetas.Focus

            txt_cantidadetiquetas.BackColor = Co.ObtenerColor_Foco
            txt_codigoproducto.BackColor = Co.ObtenercolorTextBox
            txt_nombreproducto.BackColor = Co.ObtenercolorTextBox

        End If

    End Sub

    ''' <summary>
    ''' Lets through digits and control keys such as Backspace, and marks every other character
    ''' handled so it never reaches the box. Char.IsDigit also accepts Unicode digits outside 0 to
    ''' 9.
    ''' </summary>
    Private Sub txt_cantidadetiquetas_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Then

            e.Handled = False

        ElseIf Char.IsControl(e.KeyChar) Then

            e.Handled = False

        Else

            e.Handled = True

        End If
    End Sub

    Private Sub bt_confirmarcantidad_Click(sender As Object, e As EventArgs) Handles bt_confirmarcantidad.Click
        ' Nothing is stored when the quantity box is empty, but the grid is still hidden below.
        If txt_cantidadetiquetas.Text.Length > 0 Then
            ' Set before the call so that Cantidad_Etiquetas already holds the new quantity when
            ' cargaretiquetasseleccionada runs.
            Cantidad_Etiquetas = txt_cantidadetiquetas.Text
            cargaretiquetasseleccionada()

            txt_cantidadetiquetas.Text = ""
            ' Focus and the focus colour return to the code box, and the boxes and label are
            ' cleared, ready for the next product.
            txt_codigoproducto.Focus()
            txt_codigoproducto.BackColor = Co.ObtenerColor_Foco
            txt_cantidadetiquetas.BackColor = Co.ObtenercolorTextBox
            lb_nombreproducto.Text = ""
            txt_nombreproducto.Text = ""
            txt_codigoproducto.Text = ""
        End If

        ' The grid and its title are hidden in every case, whether or not a quantity was
        ' confirmed.
        grid_productos.Visible = False
        lb_titulogrid.Visible = False
    End Sub

    ''' <summary>
    ''' Looks up the first listadoempresas row for the code, with no pr_id_empresa filter, and
    ''' returns its pr_codigo_producto as text. It returns an empty string when no row exists or the
    ''' column is null.
    ''' </summary>
    Public Function CargarCodigosBarras(codigo As Long) As String
        Dim devolver As String = ""
        Dim consulta = "SELECT * FROM listadoempresas WHERE cj_codigo_producto=" & codigo & ""
        Dim dtlistado As DataTableReader = BD.ConsultaBD_DataTableReader(consulta)
        If dtlistado.Read Then
            devolver = IIf(IsDBNull(dtlistado.Item("pr_codigo_producto")), "", (dtlistado.Item("pr_codigo_producto")))
        End If
        dtlistado.Close()
        Return devolver

    End Function

End Class
