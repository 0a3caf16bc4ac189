' Builds and handles the touch panels of supplier and section buttons on the products form, and
' handles record navigation, help, focus colouring and edit-state changes. CargarProveedores and
' CargarSecciones read visible rows from the database and wrap each one in an ObjetoPanel built by
' CargarProveedor. Clicking a button sends its code to _mainForm.Filtrar_DataGridView to filter
' grid_Productos. Edits only switch the form into change mode when both _formReady and _editing
' are true. The new-code overlay disables the rest of the form until it is cancelled.
Imports System.IO
Imports PanelTactil

Partial Public Class frm_ProductoTexGenerico
    Inherits Form

    ''' <summary>
    ''' Replaces whatever Obj referenced with a fresh ObjetoPanel, so passing a shared field gives
    ''' the caller a new instance on every call. lastCode becomes Valor, which the click handlers
    ''' read back to learn which supplier or section was chosen.
    ''' </summary>
    Private Sub CargarProveedor(ByRef Obj As ObjetoPanel, ByVal colorBoton As Color, ByVal texto As String, ByVal textoLabel As String, ByVal lastCode As Object)
        Obj = New ObjetoPanel With {
            .VisibleLabel = True,
            .ColorBoton = colorBoton,
            .AlineacionTextoLabel = ContentAlignment.MiddleCenter,
            .ColorLetraLabel = lblTitulo.ForeColor,
            .ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom,
            .FuenteTextoBoton = New Font("FreesiaUPC", 12, FontStyle.Regular),
            .TextoBoton = texto,
            .ColorMarcoBoton = _colorHelper.ObtenerColor_MarcoBoton,
            .Anchor = (AnchorStyles.Left + AnchorStyles.Bottom),
            .Valor = lastCode
        }
    End Sub
    'Este método carga todos los proveedores en el panel
    Public Sub CargarProveedores()
        ' cont counts every row read, including rows that carry their own colour, so the fallback
        ' palette still advances past them.
        Dim cont As Integer = 0
        Dim listObj As New List(Of Object)
        Dim result = _database.ConsultaBD_DataTableReader("select * from Proveedores where visible='1' order by Nombre asc")
        Dim colorBoton As Color
        ' The first button has empty text and a Nothing value. ClickObjetoProveedor treats a
        ' Nothing value as the entry with an empty code and a blank filter label.
        CargarProveedor(objpanel_Prov, ObtenerColor(0), "", "", Nothing)
        ' objpanel_Prov now points at the instance just built, so the handler attaches to that
        ' button only. Each later call builds a new instance, so the list ends up holding distinct
        ' objects.
        AddHandler objpanel_Prov.ClickBoton, AddressOf ClickObjetoProveedor
        listObj.Add(objpanel_Prov)
        While result.Read
            If result("Color").ToString.Length > 0 Then
                ' Color is read as an integer ARGB value and its alpha is forced to 255, so stored
                ' translucent colours still draw opaque.
                colorBoton = Color.FromArgb(255, Color.FromArgb(CInt(result("Color"))))
            Else
                ' Rows without a colour cycle through four colours. With no stored colours, rows 0
                ' to 5 get Aquamarine, Khaki, Coral, Beige, Aquamarine, Khaki.
                colorBoton = ObtenerColor(cont Mod 4)
            End If
            Dim objProveedor As New Principal.Proveedor(result("Código").ToString, result("Nombre").ToString, result("NIF").ToString, result("Direccion").ToString, result("Telefono").ToString)
            CargarProveedor(objpanel_Prov, colorBoton, result("Nombre"), "", objProveedor)
            AddHandler objpanel_Prov.ClickBoton, AddressOf ClickObjetoProveedor
            listObj.Add(objpanel_Prov)
            cont += 1
        End While
        panelProveedores.MostrarLista(listObj)
    End Sub
    'Recupera las secciones de la bd y las muesta en el panel
    Public Sub CargarSecciones()
        ' Mirrors CargarProveedores for the Secciones table, with objpanel_Secc and
        ' ClickObjetoSeccion in place of the supplier field and handler.
        Dim cont As Integer = 0
        Dim listObj As New List(Of Object)
        Dim result = _database.ConsultaBD_DataTableReader("select * from Secciones where visible='1' order by Nombre asc")
        Dim colorBoton As Color
        CargarProveedor(objpanel_Secc, ObtenerColor(0), "", "", Nothing)
        AddHandler objpanel_Secc.ClickBoton, AddressOf ClickObjetoSeccion
        listObj.Add(objpanel_Secc)
        While result.Read
            If result("Color").ToString.Length > 0 Then
                colorBoton = Color.FromArgb(255, Color.FromArgb(CInt(result("Color"))))
            Else
                colorBoton = ObtenerColor(cont Mod 4)
            End If
            ' Section rows are read with the same column names as supplier rows, so Secciones must
            ' expose Código, Nombre, NIF, Direccion and Telefono, or the indexer fails.
            Dim objSeccion As New Principal.Seccion(result("Código").ToString, result("Nombre").ToString, result("NIF").ToString, result("Direccion").ToString, result("Telefono").ToString)
            CargarProveedor(objpanel_Secc, colorBoton, result("Nombre"), "", objSeccion)
            AddHandler objpanel_Secc.ClickBoton, AddressOf ClickObjetoSeccion
            listObj.Add(objpanel_Secc)
            cont += 1
        End While
        panelSecciones.MostrarLista(listObj)
    End Sub
    ''' <summary>
    ''' indice is an Object and is compared with Select Case. Any value outside 0 to 3 matches no
    ''' case and returns the default Color, which is Color.Empty.
    ''' </summary>
    Private Function ObtenerColor(ByVal indice As Object) As Color
        Dim resultado As Color
        Select Case indice
            Case 0
                resultado = Color.Aquamarine
            Case 1
                resultado = Color.Khaki
            Case 2
                resultado = Color.Coral
            Case 3
                resultado = Color.Beige
        End Select
        Return resultado
    End Function
    Private Sub ClickObjetoProveedor(sender As Object, e As Object)
        Dim Obj As New ObjetoPanel
        ' e is the ObjetoPanel raised by ClickBoton. The New ObjetoPanel on the line above is
        ' discarded by this assignment.
        Obj = e
        Dim str As String
        If Obj.Valor Is Nothing Then
            str = ""
            lblFiltro.Text = ""
        Else
            Dim Prov As Principal.Proveedor = Obj.Valor
            str = Prov.codigo
            lblFiltro.Text = Prov.nombre
        End If
        ' The supplier code goes in the second argument with an empty first argument.
        ' ClickObjetoSeccion uses the opposite positions, so the two filters are passed in
        ' separate slots.
        _mainForm.Filtrar_DataGridView("", str, _bindingSource, grid_Productos)
    End Sub
    Private Sub ClickObjetoSeccion(sender As Object, e As Object)
        Dim Obj As New ObjetoPanel
        Obj = e
        Dim str As String
        If Obj.Valor Is Nothing Then
            str = ""
            lblFiltro.Text = ""
        Else
            Dim Secc As Principal.Seccion = Obj.Valor
            str = Secc.codigo
            lblFiltro.Text = Secc.nombre
        End If
        ' The section code goes in the first argument and the supplier argument stays empty.
        _mainForm.Filtrar_DataGridView(str, "", _bindingSource, grid_Productos)
    End Sub
    'Selección del producto siguiente del listado
    Private Sub cmdSiguiente_Click(sender As Object, e As EventArgs) Handles cmdSiguiente.Click
        ' With one row or none, the navigation buttons do nothing.
        If grid_Productos.RowCount > 1 Then
            Dim Posicion As Long
            If grid_Productos.CurrentRow Is Nothing Then
                Posicion = 0
            Else
                Posicion = grid_Productos.CurrentRow.Index + 1
            End If
            ' Reads as (Posicion < Count) = False. With 5 rows and row 4 current, Posicion becomes
            ' 5 and is clamped back to 4, so Next stays on the last row.
            If Posicion < grid_Productos.Rows.Count = False Then
                Posicion = grid_Productos.Rows.Count - 1
            End If
            grid_Productos.ClearSelection()
            ' Moving CurrentCell to column C changes the current row. MostrarProducto then shows
            ' that row's product.
            grid_Productos.CurrentCell = grid_Productos.Rows(Posicion).Cells("C")
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub
    Private Sub cmdUltimo_Click(sender As Object, e As EventArgs) Handles cmdUltimo.Click
        If grid_Productos.RowCount > 1 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(grid_Productos.RowCount - 1).Cells("C") 'SELECCIONA EL ÚLTIMO REGISTRO
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub
    'Selección del producto anterior del listado
    Private Sub cmdAnterior_Click(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        If grid_Productos.RowCount > 1 Then
            Dim Posicion As Long
            If grid_Productos.CurrentRow Is Nothing Then
                Posicion = 0
            Else
                ' Going back from row 0 gives -1, which is clamped to 0 so the first row stays
                ' selected.
                Posicion = grid_Productos.CurrentRow.Index - 1
                If Posicion < 0 Then
                    Posicion = 0
                End If
            End If
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(Posicion).Cells("C")
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub
    Private Sub cmdPrimero_Click(sender As Object, e As EventArgs) Handles cmdPrimero.Click
        If grid_Productos.RowCount > 1 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(0).Cells("C")
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub
    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        ' The help file name is the form title, lowercased with spaces removed. A title of "Mis
        ' Productos" opens Ayuda\misproductos.chm under the startup folder, and only if that file
        ' exists.
        If File.Exists(Application.StartupPath() + "\Ayuda\" + LCase(Replace(lblTitulo.Text, " ", "")) + ".chm") Then
            System.Diagnostics.Process.Start(Application.StartupPath() + "\Ayuda\" + LCase(Replace(lblTitulo.Text, " ", "")) + ".chm")
        End If
    End Sub

    'Colores para formularios 
    Private Sub txtcodigo_LostFocus(sender As Object, e As EventArgs) Handles txtcodigo.LostFocus, txtnombre.LostFocus, txtCoste.LostFocus,
        txtImpuesto.LostFocus, txtmargen.LostFocus, txtPrecio.LostFocus, txtCodigoBarras.LostFocus, txtSegundoImpuesto.LostFocus,
        txtStock.LostFocus, txtStockMinimo.LostFocus, cbProveedor.LostFocus, cbTemporada.LostFocus, cbSeccion.LostFocus, txtCodProveedor.LostFocus
        ' sender is late-bound here, so any control in the Handles list must have a BackColor
        ' property.
        sender.BackColor = _colorHelper.ObtenercolorTextBox
    End Sub
    Private Sub txtcodigo_GotFocus(sender As Object, e As EventArgs) Handles txtcodigo.GotFocus, txtnombre.GotFocus, txtCoste.GotFocus,
        txtImpuesto.GotFocus, txtmargen.GotFocus, txtPrecio.GotFocus, txtCodigoBarras.GotFocus, txtSegundoImpuesto.GotFocus,
        txtStock.GotFocus, txtStockMinimo.GotFocus, cbProveedor.GotFocus, cbTemporada.GotFocus, cbSeccion.GotFocus, txtCodProveedor.GotFocus
        sender.BackColor = _colorHelper.ObtenerColor_Foco
    End Sub
    'Llamada cuando se modifica cualquier contenido del producto
    Private Sub ModificadoProducto(sender As Object, e As EventArgs) Handles _
        txtStockMinimo.TextChanged, txtSegundoImpuesto.TextChanged, txtCodigoBarras.TextChanged, txtmargen.TextChanged, txtImpuesto.TextChanged,
        txtPrecio.TextChanged, txtnombre.TextChanged, txtcodigo.TextChanged, txtCodProveedor.TextChanged
        ' Both flags must be set, so text changes made while the form loads or fills in a product
        ' do not enter change mode.
        If _formReady Then
            If _editing Then
                ModoCambios()
            End If
        End If
    End Sub
    'Cuando cambia el estado de productos a modo cambio
    Public Sub ModoCambios()
        ' Places the save and cancel frame at top 27, aligned with the first-record button.
        fm_boton.Top = 27
        fm_boton.Left = cmdPrimero.Left
        fm_boton.Visible = True
        lblMensajeEliminar.Visible = True
        ' _selectedBrand acts as a marker that labels were already switched. Only the first call
        ' after it is cleared runs UpdateModeLabels, and later edits skip it.
        If _selectedBrand = "" Then
            _selectedBrand = "LlamadaAlerta"
            UpdateModeLabels("Informacion")
        End If
    End Sub
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ModoAnularCambios()
        ' _formReady is recomputed from the modify restriction for this form's name only after
        ' MostrarProducto has redisplayed the product.
        _formReady = _colorHelper.ObtenerRestriccionModificar(Me.Name)
    End Sub
    'Función para inciciar wl modo anular cambios
    Private Sub ModoAnularCambios()
        fm_boton.Visible = False
        txtCodigoBarras.Visible = False
        Label5.Visible = False
        MostrarProducto()
    End Sub
    'Carga el formulario de Nuevo Código
    Private Sub VerLabelNuevoCodigo()
        'Mostramos el formulario de nuevo codigo encima de la zona de productos con el control sobre el formulario hijo
        fr_NuevoCodigo.Top = frHijo.Top + Panel1.Top
        ' The overlay's position adds Panel1's offset to frHijo's, so it sits over the product
        ' area in frHijo's parent coordinates.
        fr_NuevoCodigo.Left = frHijo.Left + Panel1.Left
        fr_NuevoCodigo.Visible = True
        ' Disabling frHijo and fr_botones leaves only the overlay usable. cmdCancelarCod_Click
        ' re-enables both.
        frHijo.Enabled = False
        fr_botones.Enabled = False
        txtNuevoCodigo.Text = ""
        lblProducto.Text = txtnombre.Text
        txtNuevoCodigo.Focus()
    End Sub
    Private Sub cmdNuevoCodigo_Click(sender As Object, e As EventArgs) Handles cmdNuevoCodigo.Click
        VerLabelNuevoCodigo()
    End Sub
    Private Sub cbMarca_GotFocus(sender As Object, e As EventArgs) Handles cbMarca.GotFocus
        sender.BackColor = _colorHelper.ObtenerColor_Foco
    End Sub
    Private Sub cbMarca_LostFocus(sender As Object, e As EventArgs) Handles cbMarca.LostFocus
        sender.BackColor = _colorHelper.ObtenercolorTextBox
    End Sub
    ''' <summary>
    ''' Combo selections use the same _formReady and _editing guard as the text boxes.
    ''' </summary>
    Private Sub Cambiado_SeleccionObj_ModoCambios(sender As Object, e As EventArgs) Handles cbSeccion.SelectedIndexChanged, cbProveedor.SelectedIndexChanged, cbTemporada.SelectedIndexChanged, cbMarca.SelectedIndexChanged
        If _formReady Then
            If _editing Then
                ModoCambios()
            End If
        End If
    End Sub
    'Cancela la VENTANA LABEL DE NUEVO CÓDIGO (donde introducimos el nuevo código)
    Private Sub cmdCancelarCod_Click(sender As Object, e As EventArgs) Handles cmdCancelarCod.Click
        fr_NuevoCodigo.Visible = False
        frHijo.Enabled = True
        fr_botones.Enabled = True
        ' Reloading the product discards whatever was shown while the overlay was open.
        MostrarProducto()
    End Sub
    Private Sub txtNuevoCodigo_GotFocus(sender As Object, e As EventArgs) Handles txtNuevoCodigo.GotFocus
        sender.BackColor = _colorHelper.ObtenerColor_Foco
    End Sub
End Class
