' Builds and drives a size-by-colour grid of a product's variants. LoadVariants fills
' _colorEntries from a stored procedure, and MuestraGridListaTallasColores lays out one column per
' assigned size and one row per assigned colour, then writes each variant's price or stock into
' its cell. The size code sits in each column's Name and the colour code in each row header's Tag,
' and obtenerPosicionGrid and SelectVariant read them back to match cells to entries. Clicking a
' cell copies the matching variant into the detail panel, whose labels keep the codes in their Tag
' for AcceptVariant.
Imports PanelTactil
Imports Utilidades

Partial Public Class frm_ProductoTexTallaColor
    Inherits Form

#Region "Muestra Grid de Tallas vs Colores"

    ''' <summary>
    ''' Recoge todas las combinaciones tallas/colores creadas para el producto.
    ''' </summary>
    Private Sub LoadVariants()
        ' Clearing first makes a reload replace the list rather than append duplicates; entries
        ' keep the order the procedure returns.
        _colorEntries.Clear()
        ' The product id is concatenated into the CALL text as a literal argument.
        Dim consulta As String = "CALL Producto_CodBarrasTallaColor(" & _productId & ")"
        Dim Reader As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        Dim s_cb As ProductVariant
        While Reader.Read
            s_cb = New ProductVariant

            ' Nullable columns fall back to "" or 0. The mapping is by this code only: cod_barras
            ' into Notes, referencia into Barcode, Coste into SalePrice, Impuesto into
            ' WholesalePrice, Margen into Discount, PrecioImpuestos into Cost, Stock into
            ' Sequence.
            s_cb.Notes = IIf(IsDBNull(Reader("cod_barras")), "", Reader("cod_barras"))
            s_cb.Barcode = IIf(IsDBNull(Reader("referencia")), "", Reader("referencia"))
            s_cb.ProductId = _productId
            ' color and Talla are read with no null check, unlike the other columns.
            s_cb.Code = Reader("color")
            s_cb.SalePrice = IIf(IsDBNull(Reader("Coste")), 0, Reader("Coste"))
            s_cb.WholesalePrice = IIf(IsDBNull(Reader("Impuesto")), 0, Reader("Impuesto"))
            ' Each entry takes the brand currently selected in cbMarca, not a value from the row.
            s_cb.BrandCode = cbMarca.SelectedValue

            s_cb.Discount = IIf(IsDBNull(Reader("Margen")), 0, Reader("Margen"))
            s_cb.Cost = IIf(IsDBNull(Reader("PrecioImpuestos")), 0, Reader("PrecioImpuestos"))

            s_cb.Sequence = IIf(IsDBNull(Reader("Stock")), 0, Reader("Stock"))

            s_cb.PanelValue = Reader("Talla")
            _colorEntries.Add(s_cb)
        End While

    End Sub

    ''' <summary>
    ''' Pinta las etiquetas de las distintas tallas creadas para el producto
    ''' </summary>
    Public Sub MuestraGridListaTallasColores(Optional ByVal Precio As Boolean = True)
        ' Clearing rows and columns first lets the grid be rebuilt on every view toggle without
        ' stacking layouts.
        gridPrecios.Rows.Clear()
        gridPrecios.Columns.Clear()

        Dim Tallas = From c_Tallas In _assignedSizes

        ' With no assigned sizes no grid is built and the user is sent back to the size step
        ' instead.
        If Tallas.Count > 0 Then
            For Each TallaActual As ObjetoPanel In Tallas

                ' 1. El valor se establece como el nombre de la columna
                ' 2. El Texto del Boton se establece en la etiqueta.
                Dim id_columna As Integer = gridPrecios.Columns.Add(TallaActual.Valor, TallaActual.TextoBoton)

                ' The column just added is the last one, so Count - 1 addresses it.
                gridPrecios.Columns(gridPrecios.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                gridPrecios.Columns(gridPrecios.Columns.Count - 1).FillWeight = 100
                gridPrecios.Columns(gridPrecios.Columns.Count - 1).DataPropertyName = "Talla"
            Next
            For Each ColorActual As ObjetoPanel In _assignedColors

                gridPrecios.Rows.Add()
                ' The header shows the colour's label and background, while Tag keeps the colour
                ' code that variants are matched against.
                gridPrecios.Rows(gridPrecios.Rows.Count - 1).HeaderCell.Value = ColorActual.TextoBoton
                gridPrecios.Rows(gridPrecios.Rows.Count - 1).HeaderCell.Style.BackColor = ColorActual.ColorBoton
                gridPrecios.Rows(gridPrecios.Rows.Count - 1).HeaderCell.Tag = ColorActual.Valor
            Next
            Dim fil As Integer
            Dim col As Integer

            ' Cells with no matching variant stay blank. Example: sizes 10 and 12 as columns,
            ' colours 5 and 7 as rows; a variant with PanelValue 12 and Code 7 lands in row 1,
            ' column 1.
            For Each objetoGridPrecios_actual As ProductVariant In _colorEntries
                obtenerPosicionGrid(fil, col, objetoGridPrecios_actual.PanelValue, objetoGridPrecios_actual.Code)
                ' obtenerPosicionGrid also gives 0 when nothing matches, so the position is checked
                ' against the variant's colour and size, and an unmatched variant leaves the cell empty.
                If fil < gridPrecios.Rows.Count AndAlso gridPrecios.Rows(fil).HeaderCell.Tag = CLng(objetoGridPrecios_actual.Code) AndAlso gridPrecios.Columns(col).Name = CLng(objetoGridPrecios_actual.PanelValue) Then
                    ' Precio chooses Cost for the price view or Sequence for the stock view.
                    If Precio Then
                        gridPrecios.Item(col, fil).Value = objetoGridPrecios_actual.Cost
                    Else
                        gridPrecios.Item(col, fil).Value = objetoGridPrecios_actual.Sequence
                    End If
                End If
            Next
        Else

            ' Hides both pickers, closes the price panels, then shows the size frame at Panel1's
            ' position and returns the wizard to step 1.
            MsgBox("No existen variantes para ningún color, en este producto", , Application.ProductName)
            frTallas.Visible = False
            frColores.Visible = False
            MostrarPanelesPrecios(btCerrarPrecios, Nothing)

            frTallas.Location = Panel1.Location
            frTallas.Visible = True
            Panel1.Visible = True
            SetActiveStep(1)
        End If
    End Sub

    ''' <summary>
    ''' Returns through fila and columna the cell whose row header Tag equals color and whose column
    ''' Name equals talla, scanning rows top-down and columns left to right.
    ''' </summary>
    Public Sub obtenerPosicionGrid(ByRef fila As Integer, ByRef columna As Integer, ByVal talla As Long, ByVal color As Long)
        Dim filaActual, indiceActual As Integer
        Dim pasar As Boolean

        filaActual = 0
        indiceActual = 0
        pasar = False

        ' pasar ends both loops at the first match; a row with the right colour but no matching
        ' size column moves the scan to the next row.
        While filaActual < gridPrecios.Rows.Count And pasar = False
            If gridPrecios.Rows(filaActual).HeaderCell.Tag = color Then
                indiceActual = 0
                While indiceActual < gridPrecios.Columns.Count And pasar = False
                    If gridPrecios.Columns(indiceActual).Name = talla Then
                        pasar = True
                    Else
                        indiceActual += 1
                    End If
                End While
            End If
            If pasar = False Then
                filaActual += 1
            End If
        End While
        If pasar Then
            columna = indiceActual
            fila = filaActual
        Else
            columna = 0
            fila = 0
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Stock view: highlights its button, clears _isSelecting and rebuilds the grid showing
    ''' Sequence values.
    ''' </summary>
    Private Sub OnShowStockClick(sender As Object, e As EventArgs)
        btMuestraStock.BackColor = _colorHelper.ObtenerColor_Foco
        btMuestraPrecios.BackColor = Color.White
        _isSelecting = False
        MuestraGridListaTallasColores(_isSelecting)
    End Sub

    ''' <summary>
    ''' Price view: sets _isSelecting and rebuilds with the default Precio of True, which shows
    ''' Cost.
    ''' </summary>
    Private Sub OnShowPricesClick(sender As Object, e As EventArgs)
        btMuestraStock.BackColor = Color.White
        btMuestraPrecios.BackColor = _colorHelper.ObtenerColor_Foco
        _isSelecting = True
        MuestraGridListaTallasColores()
    End Sub

    Private Sub OnPriceGridCellClick(sender As Object, e As DataGridViewCellEventArgs)

        ' Uses the grid's current cell, not the indices carried in e.
        SelectVariant(gridPrecios.CurrentCell.RowIndex, gridPrecios.CurrentCell.ColumnIndex)

    End Sub

    ''' <summary>
    ''' Shows the detail panel filled from the first entry whose colour and size equal the clicked
    ''' cell's; if none matches, nothing changes.
    ''' </summary>
    Private Sub SelectVariant(ByVal filaGrid As Object, ByVal colGrid As String)


        ' Both codes are read back as strings, so matching them against Code and PanelValue relies
        ' on VB's implicit conversion.
        Dim colorActual As String = gridPrecios.Rows(filaGrid).HeaderCell.Tag
        Dim tallaActual As String = gridPrecios.Columns(gridPrecios.CurrentCell.ColumnIndex).Name


        For Each objetoGridPrecios_actual As ProductVariant In _colorEntries
            If objetoGridPrecios_actual.Code = colorActual And objetoGridPrecios_actual.PanelValue = tallaActual Then

                ' Tag keeps the cell as "row,col"; row 1, column 2 gives "1,2".
                frProductoTC.Tag = filaGrid & "," & colGrid
                frProductoTC.Visible = True
                fr_botones.Visible = False
                lblTallaInfo.Text = GetSizeName(tallaActual)
                ' The label Tags keep the raw codes that AcceptVariant reads back.
                lblTallaInfo.Tag = tallaActual
                lblColorInfo.Text = GetColorName(colorActual)
                lblColorInfo.Tag = colorActual
                lblNomProd.Text = txtnombre.Text
                txtCodBarrasTC.Text = objetoGridPrecios_actual.Notes
                txtPrecioTC.Text = objetoGridPrecios_actual.Cost
                txtStockTC.Text = objetoGridPrecios_actual.Sequence
                txtCosteTC.Text = objetoGridPrecios_actual.SalePrice
                txtImpTC.Text = objetoGridPrecios_actual.WholesalePrice
                txtmargen.Text = objetoGridPrecios_actual.Discount

                txtPrecioTC.Focus()
                Exit For

            End If
        Next

    End Sub

    ''' <summary>
    ''' A blank or non-numeric code, or one with no row, yields ""; parsing to Long first means only
    ''' a number is placed in the query text.
    ''' </summary>
    Private Function GetSizeName(ByVal codTalla As String) As String
        Dim idTalla As Long
        If codTalla.Length > 0 AndAlso Long.TryParse(codTalla, idTalla) Then

            Dim ReaderTallaColor As DataTableReader

            ReaderTallaColor = _database.ConsultaBD_DataTableReader("SELECT ref_talla nombre FROM tienda_producto_talla WHERE cod_talla = " & idTalla)
            If ReaderTallaColor.Read() Then
                Return ReaderTallaColor("nombre")
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Same lookup as GetSizeName, against the colour table.
    ''' </summary>
    Private Function GetColorName(ByVal codColor As String) As String
        Dim idColor As Long
        If codColor.Length > 0 AndAlso Long.TryParse(codColor, idColor) Then

            Dim ReaderTallaColor As DataTableReader

            ReaderTallaColor = _database.ConsultaBD_DataTableReader("SELECT nombre_color nombre FROM producto_colores WHERE id_color = " & idColor)
            If ReaderTallaColor.Read() Then
                Return ReaderTallaColor("nombre")
            End If
        End If

        Return ""


    End Function

    ''' <summary>
    ''' Hides the button frame as well as the detail panel.
    ''' </summary>
    Private Sub HideVariantDetails(sender As Object, e As EventArgs)
        frProductoTC.Visible = False
        fr_botones.Visible = False
    End Sub

    ''' <summary>
    ''' An empty cost is set to "0" before the barcode check; on success the changes are saved,
    ''' otherwise a warning is shown and focus returns to the barcode box.
    ''' </summary>
    Private Sub AcceptVariant(sender As Object, e As EventArgs)
        If txtCosteTC.Text.Length = 0 Then
            txtCosteTC.Text = "0"
        End If

        Dim codBarras As String = ""

        Dim Talla As String = lblTallaInfo.Tag
        Dim Color As String = lblColorInfo.Tag


        If comprobarCodBarrasTC(txtCodBarrasTC.Text, codBarras, Talla, Color) Then

            GuardarCambiosTallasColores()

        Else
            Dim existeCodBarras_Aux1 As String = "El código de barras : '" & codBarras
            ' And evaluates both sides; the size and colour names are appended only when both
            ' codes are non-empty.
            Dim existeCodBarras_Aux2 As Boolean = Talla.Length > 0 And Color.Length > 0
            Dim existeCodBarras_Aux_Concatenado As String() = {"'" & vbNewLine & "ya esta asignado para la talla:" & vbNewLine, GetSizeName(Talla), vbNewLine & " y el color: ", GetColorName(Color), "."}

            MsgBox(existeCodBarras_Aux1 & IIf(existeCodBarras_Aux2, String.Concat(existeCodBarras_Aux_Concatenado), ""), MsgBoxStyle.Exclamation, Application.ProductName)
            txtCodBarrasTC.Focus()
        End If
    End Sub

End Class
