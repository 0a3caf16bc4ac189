' Temporary in-memory editing of a product's size/color variants held in _colorEntries, before
' they are written to the database table. GuardarCambiosTallasColores reads the detail text boxes,
' optionally copies each filled field to every variant through PreguntaTC_temporal and
' ModificarCampoTodosTallasYColoresTemporal, then updates the selected variant and its grid cell.
' FiltrarPorColor and FiltrarPorTalla replace _colorEntries with a subset, so every later loop
' here sees only the filtered variants. The remaining handlers manage key filtering, focus colors
' and panel visibility.
Imports Utilidades
Partial Public Class frm_ProductoTexTallaColor
    Inherits System.Windows.Forms.Form

    'Modifico en el temporal por el que se construirá la tabla de BBDD
    Public Sub GuardarCambiosTallasColores()
        ' Each filled field asks its own "apply to all" question before the selected variant is
        ' updated below, so the matched variant may be written twice with the same value.
        If txtPrecioTC.Text.Length > 0 And txtPrecioTC.Text <> "" Then
            PreguntaTC_temporal("PRECIO")
        End If
        If txtStockTC.Text <> "" And txtStockTC.Text <> "" Then
            PreguntaTC_temporal("CAMBIARSTOCK")
        End If
        If txtImpTC.Text <> "" And txtImpTC.Text <> "" Then
            PreguntaTC_temporal("IMPUESTO")
        End If
        If txtCosteTC.Text <> "" And txtCosteTC.Text <> "" Then
            PreguntaTC_temporal("COSTE")
        End If
        If txtmargen.Text <> "" And txtmargen.Text <> "" Then
            PreguntaTC_temporal("MARGEN")
        End If

        ' frProductoTC.Tag holds "row|column" of the clicked grid cell; a non-numeric part makes
        ' the implicit Integer conversion throw.
        Dim c As Integer = Split(frProductoTC.Tag, "|")(0)
        Dim f As Integer = Split(frProductoTC.Tag, "|")(1)
        'Cambio en la variable
        For Each p In _colorEntries
            ' The variant is found by color id in lblColorInfo.Tag and size id in
            ' lblTallaInfo.Tag; only the first match is changed, and nothing is changed if none
            ' matches.
            If p.Code = lblColorInfo.Tag And p.PanelValue = lblTallaInfo.Tag Then
                p.Notes = txtCodBarrasTC.Text
                If txtPrecioTC.Text <> "" Then p.Cost = txtPrecioTC.Text
                If txtStockTC.Text <> "" Then p.Sequence = txtStockTC.Text
                If txtCosteTC.Text <> "" Then p.SalePrice = txtCosteTC.Text
                If txtImpTC.Text <> "" Then p.WholesalePrice = txtImpTC.Text
                If txtmargen.Text <> "" Then p.Discount = txtmargen.Text
                Exit For
            End If
        Next

        frProductoTC.Visible = False
        fr_botones.Visible = False

        ' The grid shows prices while _isSelecting is set and stock otherwise, so only that one
        ' value is echoed back into the cell.
        If _isSelecting Then
            gridPrecios.Item(f, c).Value = txtPrecioTC.Text
        Else
            gridPrecios.Item(f, c).Value = txtStockTC.Text
        End If

        ' ModoCambios runs only when both editing and auto-save are on.
        If _isEditing Then
            If _autoSaveEnabled Then
                ModoCambios()
            End If
        End If
    End Sub
    'Realiza las preguntas de todos los productos por color y talla
    Public Sub PreguntaTC_temporal(Cambio As String)
        Dim tipo_pregunta As String
        Dim mensaje As String = ""
        Dim CampoTc As String = ""
        Dim valorTc As String = ""
        ' An unknown Cambio leaves mensaje and CampoTc empty; the dialog still opens, and on OK
        ' the empty field name matches no case, so nothing changes.
        Select Case Cambio
            Case "PRECIO"
                tipo_pregunta = "PRECIO"
                mensaje = "¿Quiere cambiar todos los precios de los productos de " & lblNomProd.Text & "?"
                CampoTc = "PRECIO"
                valorTc = txtPrecioTC.Text
            Case "CAMBIARSTOCK"
                tipo_pregunta = "CAMBIARSTOCK"
                mensaje = "¿Quiere cambiar el STOCK de todos los productos de " & lblNomProd.Text & "?"
                CampoTc = "STOCK"
                valorTc = txtStockTC.Text
            Case "IMPUESTO"
                tipo_pregunta = "IMPUESTO"
                mensaje = "¿Quiere cambiar IMPUESTO de todos los productos de " & lblNomProd.Text & "?"
                CampoTc = "IMPUESTO"
                valorTc = txtImpTC.Text
            Case "COSTE"
                tipo_pregunta = "COSTE"
                mensaje = "¿Quiere cambiar COSTE de todos los productos de " & lblNomProd.Text & "?"
                CampoTc = "COSTE"
                valorTc = txtCosteTC.Text
            Case "MARGEN"
                tipo_pregunta = "MARGEN"
                mensaje = "¿Quiere cambiar MARGEN de todos los productos de " & lblNomProd.Text & "?"
                CampoTc = "MARGEN"
                valorTc = txtmargen.Text
        End Select

        Dim f As New frmPreguntasTallaColor(mensaje)
        If f.ShowDialog = DialogResult.OK Then
            ModificarCampoTodosTallasYColoresTemporal(CampoTc, valorTc)
        End If
    End Sub

    'Modificamos el temporal
    Public Sub ModificarCampoTodosTallasYColoresTemporal(campo As String, Valor As String)
        ' UCase makes the field name case-insensitive. Mapping: PRECIO→Cost, STOCK→Sequence,
        ' COSTE→SalePrice, IMPUESTO→WholesalePrice, MARGEN→Discount. CDbl/CInt throw on a
        ' non-numeric Valor, and an empty Valor throws too once the list has entries.
        For Each p In _colorEntries
            Select Case UCase(campo)
                Case "PRECIO"
                    p.Cost = CDbl(Valor)

                Case "STOCK"
                    p.Sequence = CInt(Valor)

                Case "COSTE"
                    p.SalePrice = CDbl(Valor)

                Case "IMPUESTO"
                    p.WholesalePrice = CDbl(Valor)
                Case "MARGEN"
                    p.Discount = CDbl(Valor)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Returns True as soon as any variant has a positive value in the field, e.g. Cost values 0,
    ''' 0, 12.5 give True on the third. An empty list, all zero or negative values, or a name
    ''' outside the four handled cases (MARGEN included) leaves c at 0 and returns False.
    ''' </summary>
    Public Function CampoVacio_TC_Temporal(campo As String) As Boolean
        CampoVacio_TC_Temporal = False
        For Each p In _colorEntries
            Dim c As Double
            Select Case UCase(campo)
                Case "PRECIO"
                    c = p.Cost
                Case "STOCK"
                    c = p.Sequence
                Case "COSTE"
                    c = p.SalePrice
                Case "IMPUESTO"
                    c = p.WholesalePrice
            End Select
            If c > 0 Then
                Return True
            End If
        Next
    End Function

    Private Sub ResaltarCampoFoco(sender As Object, e As System.EventArgs)
        ' forecolor is set late-bound on sender, while SelectAll needs sender to be a TextBox or
        ' the cast throws.
        sender.forecolor = _colorHelper.ObtenerColor_Foco
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub RestaurarColorTextBox(sender As Object, e As System.EventArgs)
        sender.forecolor = _colorHelper.ObtenercolorTextBox
    End Sub

    Private Sub FiltrarTeclaPrecio(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        Dim t As New Comprobaciones
        If sender.Equals(txtPrecioTC) Then
            ' Enter in the price box triggers AcceptVariant instead of being filtered; every other
            ' key, from any sender, is replaced by what textoNumerico returns using
            ' _numericDigits.
            If Asc(e.KeyChar) = Keys.Enter Then
                AcceptVariant(cmdAceptarPrecio, e)
            Else
                e.KeyChar = t.textoNumerico(e.KeyChar, sender, _numericDigits)
            End If
        Else
            e.KeyChar = t.textoNumerico(e.KeyChar, sender, _numericDigits)
        End If
    End Sub

    Private Sub FiltrarTeclaCodBarras(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If sender.Equals(txtCodBarrasTC) Then
            If Asc(e.KeyChar) = Keys.Enter Then
                AcceptVariant(cmdAceptarPrecio, e)
            End If
        End If
    End Sub

    Private Sub FiltrarTeclaNumerica(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        Dim t As New Comprobaciones
        ' Same filter as above but with 0 passed instead of _numericDigits.
        e.KeyChar = t.textoNumerico(e.KeyChar, sender, 0)
    End Sub

    Private Sub FiltrarPorColor(ID_COLOR As Long)

        ' The filtered list replaces _colorEntries, so excluded variants can't be recovered here.
        ' Calling this and FiltrarPorTalla narrows to one color and size. CDbl(p.Code) throws on a
        ' non-numeric code.
        Dim lista_color_tc As New List(Of ProductVariant)
        For Each p In _colorEntries
            If CDbl(p.Code) = ID_COLOR Then
                lista_color_tc.Add(p)
            End If
        Next
        _colorEntries = lista_color_tc
    End Sub

    Private Sub FiltrarPorTalla(ID_oTALLA As Long)
        Dim lista_talla_tc As New List(Of ProductVariant)
        For Each p In _colorEntries
            ' Compares the size id held in PanelValue; a non-numeric value throws.
            If CDbl(p.PanelValue) = ID_oTALLA Then
                lista_talla_tc.Add(p)
            End If
        Next
        _colorEntries = lista_talla_tc
    End Sub

    Private Sub MostrarPanelesPrecios(sender As Object, e As System.EventArgs)

        ' The variant detail frame and button frame are hidden whenever the price frame and Panel1
        ' are shown.
        If frProductoTC.Visible Then
            frProductoTC.Visible = False
        End If

        frPrecios.Visible = True
        Panel1.Visible = True

        If fr_botones.Visible = True Then
            fr_botones.Visible = False
        End If
    End Sub

    Private Sub btCerrarTallas_Click(sender As Object, e As System.EventArgs)
        frTallas.Visible = False
        ' Panel1 is hidden along with the size frame; the color close handler below does the same.
        Panel1.Visible = False
    End Sub

    Private Sub btCerrarColor_Click(sender As Object, e As System.EventArgs)
        frColores.Visible = False
        Panel1.Visible = False
    End Sub
End Class
