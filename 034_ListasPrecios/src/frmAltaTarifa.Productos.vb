' Lets the user pick products from a filterable grid, give each a new price and collect them into
' a second grid of selected rows. Clicking a product row fills an edit panel with its code, name,
' standard price and type, and for some catalogue types its size and colour, keeping extra values
' in control Tag properties. Accepting that panel appends a row to gridSeleccionados built from
' those labels and Tags, then highlights the source row. The code search box reloads the product
' list, while the name box only narrows the already loaded BindingSource.
Imports System.IO
Imports Utilidades
Imports ConfRegional
Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the product rows; its Filter carries the current search expression.
    ''' </summary>
    Private Data_Set As BindingSource

    ''' <summary>
    ''' Builds a filter from the field name: PRECIO matches pv_pro exactly, NOMBRE and COD match
    ''' de_pro or cd_pro as substrings. For example, NOMBRE with "gorra" gives de_pro Like
    ''' '*gorra*'. An empty value or unknown field leaves the expression empty, which clears the
    ''' filter. Returns the number of rows that pass, or 0 when no source is loaded or applying the
    ''' filter throws.
    ''' </summary>
    Public Function Filtrar_DataGridView(campo As String, valor As String) As Integer
        If Data_Set.DataSource Is Nothing Then
            Return 0
        End If

        Try
            Dim strExpr As String = String.Empty
            ' UCase makes the field name case-insensitive.
            Select Case UCase(campo)
                Case "PRECIO"
                    If valor <> "" Then
                        strExpr = "pv_pro = " & valor
                    End If
                Case "NOMBRE"
                    If valor <> "" Then
                        strExpr = "de_pro Like '*" & valor & "*'"
                    End If
                Case "COD"
                    If valor <> "" Then
                        strExpr = "cd_pro Like '*" & valor & "*'"
                    End If
            End Select

            Data_Set.Filter = strExpr
            gridProductos.DataSource = Data_Set.DataSource
            Return Data_Set.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub ct_buscar_c_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ct_buscar_c.KeyPress
        ' Enter reloads only for non-empty text; the TextChanged handler also reloads once the
        ' code reaches a fixed length.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            If ct_buscar_c.Text.Length > 0 Then
                CargarDatos_ListaArticulosFiltrados()

            End If
        End If
    End Sub

    Private Sub ct_buscar_n_TextChanged(sender As Object, e As EventArgs) Handles ct_buscar_n.TextChanged
        Dim cuenta As Integer = Filtrar_DataGridView("NOMBRE", ct_buscar_n.Text)
    End Sub

    Private Sub gridProductos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridProductos.CellClick
        ' Header clicks arrive with RowIndex -1.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        Dim registro As DataGridViewRow = gridProductos.Rows(e.RowIndex)
        lblCodProducto.Text = registro.Cells("cd_pro").Value
        ' The row index is kept so cmdAceptarProducto_Click can highlight this product row.
        lblCodProducto.Tag = e.RowIndex
        txtNuevoPrecio.Text = ""
        lblNomProducto.Text = registro.Cells("de_pro").Value
        ' The product type travels in the Tag and is copied to the codSeleccionado column on accept.
        lblNomProducto.Tag = registro.Cells("co_tip").Value
        txtPrecioStandar.Text = registro.Cells("pv_pro").Value
        frNuevoProducto.Visible = True

        frTallas.Visible = False
        ' Cleared on every click so the codhijoSeleccionado column does not inherit the colour number of a
        ' previously chosen product.
        frTallas.Tag = ""
        lblTalla.Text = ""
        lblColor.Text = ""
        ' Size and colour are read only when Lista_Tipos holds one of these four types; otherwise
        ' both labels stay empty and the panel stays hidden.
        If Lista_Tipos.Contains("Tallas") Or Lista_Tipos.Contains("Material_Deportivo") Or Lista_Tipos.Contains("Cubierto") Or Lista_Tipos.Contains("Complementos") Then
            If registro.Cells("ta_pro").Value.ToString.Length > 0 Then
                lblTalla.Text = registro.Cells("ta_pro").Value
                frTallas.Visible = True
            End If
            If registro.Cells("co_col").Value.ToString.Length > 0 Then
                lblColor.Text = registro.Cells("co_col").Value
                frTallas.Visible = True
                frTallas.Tag = registro.Cells("nu_col").Value
            End If
        End If
        txtNuevoPrecio.Focus()
    End Sub

    Private Sub cmdCancelarProducto_Click(sender As Object, e As EventArgs) Handles cmdCancelarProducto.Click
        frNuevoProducto.Visible = False
    End Sub

    Private Sub cmdAceptarProducto_Click(sender As Object, e As EventArgs) Handles cmdAceptarProducto.Click
        ' Every value comes from the panel that gridProductos_CellClick filled, so a product row
        ' must have been clicked first. The price is copied as typed text.
        Dim posicion As Integer = gridSeleccionados.Rows.Add
        Dim registro As DataGridViewRow = gridSeleccionados.Rows(gridSeleccionados.RowCount - 1)
        registro.Cells("codCliSeleccionado").Value = lblCodProducto.Text
        registro.Cells("nombreSeleccionado").Value = lblNomProducto.Text
        registro.Cells("precioSeleccionado").Value = txtNuevoPrecio.Text
        registro.Cells("codSeleccionado").Value = lblNomProducto.Tag
        registro.Cells("tallaSeleccionado").Value = lblTalla.Text
        registro.Cells("ColorSeleccionado").Value = lblColor.Text
        registro.Cells("codhijoSeleccionado").Value = frTallas.Tag
        ' Uses the row index saved in lblCodProducto.Tag by the product click.
        gridProductos.Rows.Item(lblCodProducto.Tag).DefaultCellStyle.BackColor = Colorear.ObtenerColor_Resalto
        frNuevoProducto.Visible = False
        ct_buscar_c.Focus()
    End Sub

    ''' <summary>
    ''' Shows the chosen dates as short date strings and swaps the pickers for labels;
    ''' cmdCambiarFechas_Click reverses the swap.
    ''' </summary>
    Private Sub cmdAceptarFechas_Click(sender As Object, e As EventArgs) Handles cmdAceptarFechas.Click
        lblDesde.Text = dtpDesdeAux.Value.ToShortDateString
        lblHasta.Text = dtpHastaAux.Value.ToShortDateString
        lblDesde.Visible = True
        lblHasta.Visible = True
        dtpDesdeAux.Visible = False
        dtpHastaAux.Visible = False
        cmdAceptarFechas.Visible = False
        cmdCambiarFechas.Visible = True
    End Sub

    Private Sub cmdCambiarFechas_Click(sender As Object, e As EventArgs) Handles cmdCambiarFechas.Click
        lblDesde.Visible = False
        lblHasta.Visible = False
        dtpDesdeAux.Visible = True
        dtpHastaAux.Visible = True
        cmdAceptarFechas.Visible = True
        cmdCambiarFechas.Visible = False
    End Sub

    Private Sub btnPrecios_Manuales_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The file name is the title with its fixed prefix removed, lowercased;
        ' Temp\Altas_<name>.XML opens in its associated program only when it exists.
        Dim strArchivo As String = LCase(Replace(lblTitulo.Text, "XML Precios de tarifa para un producto", ""))
        If File.Exists(Application.StartupPath & "\Temp\Altas_" & strArchivo & ".XML") Then
            Dim Proceso As Process = Process.Start(Application.StartupPath & "\Temp\Altas_" & strArchivo & ".XML")
        End If
    End Sub

    Private Sub txtNuevoPrecio_GotFocus(sender As Object, e As EventArgs) Handles txtNuevoPrecio.GotFocus
        ' sender is typed Object, so BackColor is set through late binding.
        sender.backcolor = Colorear.ObtenerColor_Foco
        sender.Focus()
    End Sub

    Private Sub txtNuevoPrecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNuevoPrecio.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            ' Enter accepts the panel just as the accept button does.
            cmdAceptarProducto_Click(sender, Nothing)
        Else
            Dim Comprobar As New Comprobaciones
            ' Every other key goes through textoNumerico, which takes the regional decimal separator.
            e.KeyChar = Comprobar.textoNumerico(e.KeyChar, sender)
        End If
    End Sub

    Private Sub gridSeleccionados_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridSeleccionados.CellClick
        ' Clicking any cell of a selected row removes that row.
        If e.RowIndex > -1 Then
            gridSeleccionados.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub

    Private Sub frmAltaTarifa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Puts the cursor in the code search box when the form first appears.
        ct_buscar_c.Focus()
    End Sub

    Private Sub txtNuevoPrecio_LostFocus(sender As Object, e As EventArgs) Handles txtNuevoPrecio.LostFocus
        ' Restores the normal text box colour set aside on focus.
        sender.backcolor = Colorear.ObtenercolorTextBox
    End Sub

    Private Sub frHijo_Paint(sender As Object, e As PaintEventArgs) Handles frHijo.Paint

    End Sub

    Private Sub ct_buscar_c_TextChanged(sender As Object, e As EventArgs) Handles ct_buscar_c.TextChanged
        ' Reloads as soon as the typed code reaches this length, so a full code needs no Enter.
        If ct_buscar_c.Text.Length = Constantes.ObroRio.Longitudes.Articulo_Parametro4_Caracteres Then
            CargarDatos_ListaArticulosFiltrados()
        End If
    End Sub

End Class
