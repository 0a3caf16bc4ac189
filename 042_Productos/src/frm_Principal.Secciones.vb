' Builds the touch panel of section buttons for the product form and turns a button press into a
' filter on the product grid, next to the form's handlers for editing, positioning and adding
' barcodes. LoadSections reads the sections from the database and wraps each in an ObjetoPanel
' whose Valor holds either the shared obj_Todos marker or a ProductItem. It wires every button to
' FilterBySection, which passes the chosen code to _mainForm.Filtrar_DataGridView. Most field
' handlers call ModoCambios only when both _canModify and _changeMode are set. The barcode overlay
' disables the rest of the form while it is open, and checks a new code against grid_Codigos and
' then the database before adding it.
Imports Utilidades.ConexionBD
Imports System.Data.OleDb
Imports Utilidades
Imports PanelTactil, BotonAyuda, frmEstablecerPosicion, ConfRegional, System.Text
Imports Utilidades.Auxiliares


Partial Public Class frm_Principal
    Inherits Form

    ''' <summary>
    ''' Carga un panel táctil con una serie de botones, uno por cada sección.
    ''' </summary>
    Private Sub LoadSections()

        ' The counter starts at gCodMarcaPanelTactil and grows by that same step for each button,
        ' so `contMarcas Mod max_pane` cycles through the palette positions; for example, with a
        ' step of 1 and max_pane of 4 the indices run 1, 2, 3, 0, 1 and so on.
        Dim contMarcas As Integer = gCodMarcaPanelTactil

        ' The search button goes in first and the sections follow in reader order, so MostrarLista
        ' receives them in that order.
        Dim listaPTouch As New List(Of Object)

        Dim dtrMarcas As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(SQLMarcas)

        'Panel del buscador
        objpanel_Secc = New ObjetoPanel
        ' The search button takes its palette slot from the starting counter value, before the
        ' first increment.
        Dim cont As Integer = contMarcas Mod max_pane
        objpanel_Secc.VisibleLabel = visibleLabel
        objpanel_Secc.ColorBoton = GetSectionColor(cont)
        objpanel_Secc.AlineacionTextoLabel = alineLabel
        objpanel_Secc.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Secc.ColorMarcoBoton = _borderColor
        objpanel_Secc.ModoTamañoImagenPictureBox = modotamañoImagen
        objpanel_Secc.FuenteTextoBoton = New Font(buscador, tamaño_letra_botones,
                                        fuente)
        objpanel_Secc.TextoBoton = buscador

        objpanel_Secc.Anchor = Anchor

        ' FilterBySection recognises this button by reference identity with obj_Todos, so Valor
        ' must hold this exact object and not a copy.
        objpanel_Secc.Valor = obj_Todos

        AddHandler objpanel_Secc.ClickBoton, AddressOf FilterBySection
        listaPTouch.Add(objpanel_Secc)

        ' The counter is advanced here even though the loop may choose the button colour from the
        ' database, so the palette rotation always counts every button.
        contMarcas += gCodMarcaPanelTactil

        ' Paneles que se situarán después del buscador. Se mostrarán todas las secciones

        While dtrMarcas.Read()
            objpanel_Secc = New ObjetoPanel
            objpanel_Secc.VisibleLabel = visibleLabel

            ' When column 1 holds text longer than maxLengthArticulo, that value is read as an
            ' ARGB integer and its alpha is replaced by ConvertToRGB; otherwise the button takes
            ' the rotating palette colour.
            If dtrMarcas(1).ToString.Length > maxLengthArticulo Then
                objpanel_Secc.ColorBoton = Color.FromArgb(ConvertToRGB, Color.FromArgb(dtrMarcas(1)))
            Else
                cont = contMarcas Mod max_pane
                objpanel_Secc.ColorBoton = GetSectionColor(cont)
            End If

            objpanel_Secc.AlineacionTextoLabel = alineLabel
            objpanel_Secc.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Secc.ColorMarcoBoton = _borderColor
            objpanel_Secc.ModoTamañoImagenPictureBox = modotamañoImagen
            objpanel_Secc.FuenteTextoBoton = New Font(buscador, tamaño_letra_botones,
                                            fuente)
            objpanel_Secc.TextoBoton = dtrMarcas(condicionColumnasPanelTouch.Denominacion)

            objpanel_Secc.Anchor = Anchor
            ' FilterBySection later reads CodigoCabys and Descripcion from this object, so the
            ' column order given to the constructor decides what the filter uses.
            Dim filtro As New ProductItem(dtrMarcas(condicionColumnasPanelTouch.Codigo).ToString, dtrMarcas(condicionColumnasPanelTouch.Denominacion).ToString, dtrMarcas(condicionColumnasPanelTouch.ColorFondo).ToString, dtrMarcas(condicionColumnasPanelTouch.ImagenFondo).ToString, dtrMarcas(condicionColumnasPanelTouch.ImagenBoton).ToString)
            objpanel_Secc.Valor = filtro
            AddHandler objpanel_Secc.ClickBoton, AddressOf FilterBySection

            listaPTouch.Add(objpanel_Secc)
            contMarcas += gCodMarcaPanelTactil

        End While
        panelSecciones.MostrarLista(listaPTouch)
    End Sub

    ''' <summary>
    ''' Only the four colorPanel cases are mapped; any other index leaves colorBoton at its default,
    ''' which is an empty Color.
    ''' </summary>
    Private Function GetSectionColor(ByVal cont As Object) As Color
        Dim colorBoton As Color
        Select Case cont

            Case colorPanel1
                colorBoton = Color.Aquamarine
            Case colorPanel2
                colorBoton = Color.Khaki
            Case colorPanel3
                colorBoton = Color.Coral
            Case colorPanel4
                colorBoton = Color.Beige

        End Select
        Return colorBoton
    End Function

    Private Sub FilterBySupplier(ByVal sender As Object, ByVal e As Object)
        Dim objp As New ObjetoPanel
        ' e is the ObjetoPanel that raised ClickBoton, so its Valor identifies which button was
        ' pressed.
        objp = e
        Dim codigo_marca As String
        If objp.Valor Is obj_Todos Then
            codigo_marca = Todos
            lblFiltro.Text = ""
        Else
            Dim filtro As FilterItem = CType(objp.Valor, FilterItem)
            codigo_marca = filtro.CodigoCabys
            lblFiltro.Text = filtro.Descripcion

        End If

        ' Filtramos por el valor del botón pulsado.

        Dim filtro_Enc = _mainForm.Filtrar_DataGridView(Todos, codigo_marca, _bindingSource, grid_Productos)
    End Sub

    Private Sub FilterBySection(ByVal sender As Object, ByVal e As Object)
        Dim objp As New ObjetoPanel
        objp = e
        Dim codigo_marca As String
        If objp.Valor Is obj_Todos Then
            codigo_marca = Todos
            lblFiltro.Text = ""
        Else
            Dim filtro As ProductItem = CType(objp.Valor, ProductItem)
            codigo_marca = filtro.CodigoCabys
            lblFiltro.Text = filtro.Descripcion

        End If

        ' Filtramos por el valor del botón pulsado.

        Dim filtro_Enc = _mainForm.Filtrar_DataGridView(codigo_marca, Todos, _bindingSource, grid_Productos)
    End Sub

    'Mostramos el mensaje de modo caducado
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles cmdRecuperar.Click

        ' With the full licence type this only shows the expired-mode dialog modally; the product
        ' recovery runs only for other licence types.
        Dim TipoLic_str As String = _licensing.ObtenerTipoLic()
        If TipoLic_str = TipoLic_Full Then

            Dim m As New Avisos.frmModCaducado(_accessConnection, _employeeFilterStart, _barcodeText, _resizer, _appVersion)
            m.ShowDialog()


        Else
            Dim recProductos As New Recuperar.Productos
            Dim res = recProductos.Recuperar(_accessConnection)
            If res <> Todos Then 'O sea, no ha advertido porque el ejercicio no corresponde (caso de transferencia de ejercicio activo o pasivo
                ' The grid is reloaded before the search, so the recovered product is present when
                ' BuscarEnGrid looks for it.
                _mainForm.cargarGridProductos(_accessConnection, grid_Productos, _bindingSource, False, False, False, False, False)
                ' res is expected to hold the code and the name separated by Csep; if there is no
                ' separator, index 1 does not exist and the split fails.
                Dim col_Codigo = Split(res, Csep)(0)
                Dim col_Nombre = Split(res, Csep)(1)
                _mainForm.BuscarEnGrid(col_Codigo, col_Nombre, condicionColumnasPanelTouch.Codigo, buscador1, grid_Productos)
                ' MostrarProducto then fills the detail controls from the row that the search
                ' selected.
                MostrarProducto()
            End If
        End If
    End Sub

    ''' <summary>
    ''' These change handlers all share one gate: nothing happens unless editing is allowed and
    ''' change mode is active.
    ''' </summary>
    Private Sub OnFieldEdited(sender As Object, e As EventArgs) Handles cbSeccion.SelectedIndexChanged
        If _canModify Then
            If _changeMode Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub OnFieldChanged(sender As Object, e As EventArgs) Handles cbProveedor.SelectedIndexChanged, cmbUnidad.SelectedIndexChanged, cmbCodImpCR.TextChanged, cmbCodTarifaImpuesto.TextChanged, cmbTipoProdCR.TextChanged, txtCodCabys.TextChanged
        If _canModify Then
            If _changeMode Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub OnValueEdited(sender As Object, e As EventArgs) Handles chMostrarEnCaja.CheckedChanged
        If _canModify Then
            If _changeMode Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub GoToNextPosition(sender As Object, e As EventArgs) Handles bt_botonSig.Click
        ' Val reads only the leading number, so a label with no numeric text is treated as 0
        ' before CuantoAvance is added.
        lblPos.Text = Val(lblPos.Text) + CuantoAvance
        bt_botonAnt.Visible = True
    End Sub

    Private Sub GoToPreviousPosition(sender As Object, e As EventArgs) Handles bt_botonAnt.Click
        lblPos.Text = Val(lblPos.Text) - CuantoAvance
        ' The back button is hidden once the position drops below CuantoAvance + 1; for example,
        ' with CuantoAvance = 1, moving from 2 to 1 hides it. The value itself has no lower limit.
        If Val(lblPos.Text) < CuantoAvance + 1 Then
            bt_botonAnt.Visible = False
        End If
    End Sub

    Private Sub OnNumericKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSegundoImpuesto.KeyPress, txtmargen.KeyPress, txtCoste.KeyPress, txtImpuesto.KeyPress, txtPrecio.KeyPress, txtPrecioXMedida.KeyPress
        Dim com As New Utilidades.Comprobaciones
        ' The character returned by textoNumerico replaces the typed key; it also receives the
        ' sender and the current row to decide on it.
        e.KeyChar = com.textoNumerico(e.KeyChar, sender, _currentRow)
    End Sub

    Private Sub OnDigitsOnlyKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStockMinimo.KeyPress
        Dim com As New Utilidades.Comprobaciones
        e.KeyChar = com.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub OnNoOpEvent(sender As Object, e As EventArgs) Handles Label35.Click, Me.Shown
    End Sub

    Private Sub OnEntryChanged(sender As Object, e As EventArgs) Handles optA.CheckedChanged, optI.CheckedChanged, optV.CheckedChanged
        If _canModify Then
            If _changeMode Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Because this fires on lblPos text changes, the next and previous position buttons also put
    ''' the form into change mode.
    ''' </summary>
    Private Sub OnDetailChanged(sender As Object, e As EventArgs) Handles lblPos.TextChanged
        If _canModify Then
            If _changeMode Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub OnItemChanged(sender As Object, e As EventArgs) Handles optPeso.CheckedChanged, optUnidades.CheckedChanged
        If _canModify Then
            If _changeMode Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub OnNewCodeClick(sender As Object, e As EventArgs) Handles txtCodigoBarras.Click
        ShowNewCodePanel()
    End Sub
    Private Sub ShowNewCodePanel()
        ' The overlay is placed at the offset of Panel1 inside frHijo, so it covers the product
        ' detail area.
        fr_NuevoCodigo.Top = frHijo.Top + Panel1.Top
        fr_NuevoCodigo.Left = frHijo.Left + Panel1.Left
        fr_NuevoCodigo.Visible = True
        ' Disabling frHijo and fr_botones makes the overlay the only input area until
        ' cmdCancelarCod enables them again.
        frHijo.Enabled = False
        fr_botones.Enabled = False
        txtNuevoCodigo.Text = ""
        lblProducto.Text = txtnombre.Text
        ' Setting focus fires the GotFocus handler, which applies the focus colour.
        txtNuevoCodigo.Focus()
    End Sub

    Private Sub OnNewCodeAction(sender As Object, e As EventArgs) Handles cmdNuevoCodigo.Click
        ShowNewCodePanel()
    End Sub

    Private Sub OnNewCodeClosed(sender As Object, e As EventArgs) Handles cmdCancelarCod.Click
        fr_NuevoCodigo.Visible = False
        frHijo.Enabled = True
        fr_botones.Enabled = True
        ' The product is redisplayed after closing, which refreshes the detail controls and the
        ' barcodes added while the overlay was open.
        MostrarProducto()
    End Sub

    Private Sub ApplyFocusColor2(sender As Object, e As EventArgs) Handles txtNuevoCodigo.GotFocus
        sender.BackColor = _colorPalette.ObtenerColor_Foco
    End Sub


    Private Sub OnBarcodeKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNuevoCodigo.KeyPress
        'Si se pulsa la tecla Return
        If Asc(e.KeyChar) = Keys.Enter Then
            ' A code already listed for this product is ignored silently; only the database check
            ' gives a message.
            If ExisteCodBarrasEnGrid(txtNuevoCodigo.Text) = False Then
                ' ExisteCodigo receives the current product id, and a positive result is treated
                ' as the id of the product that already owns the code; that id is used to look up
                ' the product name for the message.
                Dim i = _mainForm.ExisteCodigo(_dbConnection, txtNuevoCodigo.Text, _currentProductId)
                If i > 0 Then 'ya existe en el ejercicio actual
                    MsgBox(msg_cod_prod_exist & _mainForm.obtenernomProdXCodigo(_dbConnection, Str(i)), MsgBoxStyle.Exclamation, "Productos")
                Else
                    _mainForm.AñadirCodigoBarras(_dbConnection, _accessConnection, txtNuevoCodigo.Text, _currentProductId, grid_Codigos, _languageCode, _isLanguageChanged)
                    ' The box is cleared while the overlay stays open, so several codes can be
                    ' entered one after another.
                    txtNuevoCodigo.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Devuelve True cuando el valor de cod coincide con el valor de una celda de la columna de códigos de barras de la grid grid_Codigos.
    ''' </summary>
    Public Function ExisteCodBarrasEnGrid(ByVal cod As String) As Boolean
        ' The search stops at the first row whose barcode cell equals cod; an empty grid returns
        ' False.
        Dim encontrado = False
        For Each registros As DataGridViewRow In grid_Codigos.Rows
            If registros.Cells(col_Cod_barra.Name).Value = cod Then
                encontrado = True
                Exit For
            End If
        Next
        Return encontrado
    End Function

    Private Sub ApplyTextBoxColor2(sender As Object, e As EventArgs) Handles txtNuevoCodigo.LostFocus
        sender.BackColor = _colorPalette.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Calcula la diferencia entre coste y precio y lo expone en el textbox txtmargen.
    ''' </summary>
    Private Sub UpdateMargin2(sender As Object, e As EventArgs) Handles txtCoste.TextChanged
        ' This runs on cost changes, and the margin is price minus cost. For example, 10.50 − 7.25
        ' with num_decimales = 2 shows 3.25, formatted for the current culture. It is recomputed
        ' only when both fields hold numeric text.
        If IsNumeric(txtCoste.Text) And IsNumeric(txtPrecio.Text) Then

            ' Diferencia entre coste y precio, nos indica el margen.
            txtmargen.Text = FormatNumber(CDbl(txtPrecio.Text) - CDbl(txtCoste.Text), num_decimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        End If

        ' Change mode is entered even when the margin was not recalculated because one of the
        ' fields held non-numeric text.
        If _canModify Then
            If _changeMode Then
                ModoCambios()
            End If
        End If
    End Sub

End Class
