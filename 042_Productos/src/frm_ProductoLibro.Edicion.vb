' Edit handlers for the book product form. Toolbar clicks (new, delete, search, recover) set the
' mode string TextValue5 to "ANYADIR" or "ELIMINAR", and cmdAceptar reads that same value to
' choose add, modify or delete. Both the barcode entry box and cmdAceptar first ask
' MainForm.ExisteCodigo, where 0 means the code is free and any other value is the clashing
' product's code. Grid clicks and search results move the grid's current row and then call
' MostrarProducto to show it. Changes to any of the seven combo boxes only enter change mode while
' FlagOne and FlagTwo are both True.
Imports System.Data.OleDb
Imports Utilidades.Conexion
Imports Utilidades.LimpiarFormularios
Imports Utilidades.DevuelveINI
Imports Utilidades.Varios
Imports Buscar
Imports VB = Microsoft.VisualBasic
Imports ConfRegional
Imports Utilidades
Imports Avisos

Partial Public Class frm_ProductoLibro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender is late-bound, so any sender without a BackColor property fails at run time rather
    ''' than at compile time.
    ''' </summary>
    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs)
        sender.BackColor = ColorHelper.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' ClearProductFields sets every combo to index 0, which raises this event, so clearing after
    ''' FlagTwo is set can also call ModoCambios when FlagOne is True.
    ''' </summary>
    Private Sub RefreshChangeMode(sender As Object, e As EventArgs) Handles cbTemporada.SelectedIndexChanged, cbProveedor.SelectedIndexChanged, cbSeccion.SelectedIndexChanged, cbEditorial.SelectedIndexChanged, cbGenero.SelectedIndexChanged, cbAutor.SelectedIndexChanged, cbLengua.SelectedIndexChanged
        If FlagTwo Then
            If FlagOne Then
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub ApplyDefaultTextBoxColor(sender As Object, e As EventArgs) Handles txtNuevoCodigo.LostFocus
        sender.BackColor = ColorHelper.ObtenercolorTextBox
    End Sub

    Private Sub OnNewCodeKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNuevoCodigo.KeyPress

        ' Only Enter (character code 13) triggers the check; other keys type normally.
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim codigoBueno As Long
            codigoBueno = MainForm.ExisteCodigo(DatabaseHelper, txtNuevoCodigo.Text, LongValue1)
            ' 0 means no product owns the typed code, so it is added to grid_Codigos and the box
            ' is emptied for the next code.
            If (codigoBueno = 0) Then
                MainForm.AñadirCodigoBarras(DatabaseHelper, Connection, txtNuevoCodigo.Text, LongValue1, grid_Codigos, PendingTextValue, FlagThree)
                txtNuevoCodigo.Text = ""
            Else
                ' Str puts a leading space before positive numbers, so code 15 is passed as " 15".
                MsgBox("Ya existe otro producto con este código" + MainForm.obtenernomProdXCodigo(DatabaseHelper, Str(codigoBueno)), MsgBoxStyle.OkOnly, "Atención")
            End If
        End If
    End Sub

    Private Sub HandleNoOp(sender As Object, e As EventArgs) Handles txtCodigoBarras.Click

    End Sub


    Private Sub ApplyPanelState(sender As Object, e As EventArgs) Handles cmdCancelarCod.Click
        ' Closes the new-code panel, unlocks the main panels, and redraws the current product so
        ' that any edits shown are replaced.
        fr_NuevoCodigo.Visible = False
        frHijo.Enabled = True
        fr_botones.Enabled = True
        MostrarProducto()
    End Sub

    Private Sub ApplyFocusColor(sender As Object, e As EventArgs) Handles txtNuevoCodigo.GotFocus
        sender.BackColor = ColorHelper.ObtenerColor_Foco
    End Sub

    Private Sub SelectProductRow(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Productos.CellClick
        If grid_Productos.RowCount = 0 Then Exit Sub
        Dim filagrid As Long

        filagrid = e.RowIndex
        ' A header click gives RowIndex -1, which is clamped to row 0 so CurrentCell always gets a
        ' valid row.
        If filagrid < 0 Or filagrid >= grid_Productos.Rows.Count Then
            filagrid = 0
        End If

        grid_Productos.ClearSelection()
        grid_Productos.CurrentCell = grid_Productos.Rows.Item(filagrid).Cells(0)
        grid_Productos.Refresh()
        MostrarProducto()
    End Sub
    Private Sub CheckLicenseAndLoad(sender As Object, e As EventArgs) Handles cmdRecuperar.Click
        ' A "BÁSICA" licence opens the expiry notice instead of recovering.
        If CStr(UtilityHelper.ObtenerTipoLic()) = "BÁSICA" Then
            Dim frM3 As New frmModCaducado(Connection, PreviousCode, PreviousName, ResizeHelper, StringBuffer2)
            frM3.ShowDialog()
        Else
            Dim reg As String
            Dim recuperador As Recuperar.Productos = New Recuperar.Productos
            reg = recuperador.Recuperar(Connection)
            ' An empty result means nothing was chosen, so the grid is not reloaded.
            If reg = "" Then Exit Sub
            MainForm.cargarGridProductos(Connection, grid_Productos, ProductBindings, True, True, True, False, False)

            Dim var() As String
            ' Fields 1 and 2 of the "◘"-separated result are the product and commercial codes;
            ' field 0 is ignored, and fewer than three fields throws IndexOutOfRange.
            var = Split(reg, "◘")
            Dim codServ As String = var(1)
            Dim codcomercial As String = var(2)
            MainForm.BuscarEnGrid(codServ, codcomercial, CStr(1128), "TXT", grid_Productos)
            MostrarProducto()
        End If

    End Sub
    Private Sub StartNewProduct(sender As Object, e As EventArgs) Handles cmdNuevo.Click

        ' When the item limit is reached, only the limit dialog is shown; whatever it returns,
        ' this click does not start a new product.
        If Not UtilityHelper.ComprobarLimiteItems("PRODUCTOS") Then

            Dim frM As New frmAvisoLimite(Connection, PreviousCode, PreviousName, ResizeHelper, StringBuffer2, "PRODUCTOS")
            If frM.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return

        Else


            FlagTwo = True
            ' FlagTwo was just set True, so this always hides the delete message.
            lblMensajeEliminar.Visible = Not (FlagTwo)
            ClearProductFields()
            ' The new code is written into txtcodigo after clearing, overwriting the "0" placed
            ' there by ClearProductFields.
            MainForm.darcodigo(DatabaseHelper, LongValue1, txtcodigo)
            txtStock.ReadOnly = True

            txtnombre.Focus()
            ' SaveProduct reads this mode on cmdAceptar.
            TextValue5 = "ANYADIR"

            UpdateInfoLabels("ANYADIR")

        End If

    End Sub
    Private Sub UpdateInfoLabels(ByVal accion As String)
        ' Hides all three labels and stacks them at lblInfoAlta's position, so at most one shows
        ' at that spot; an unknown action leaves all hidden.
        Me.lblInfoAlta.Visible = False
        Me.lblInfoModificando.Visible = False
        Me.lblInfoEliminando.Visible = False

        Me.lblInfoModificando.Location = Me.lblInfoAlta.Location
        Me.lblInfoEliminando.Location = Me.lblInfoAlta.Location

        Select Case accion
            Case "ANYADIR"
                Me.lblInfoAlta.Visible = True
            Case "MODIFICAR"
                Me.lblInfoModificando.Visible = True
            Case "ELIMINAR"
                Me.lblInfoEliminando.Visible = True
        End Select
    End Sub
    Private Sub ClearProductFields()
        txtnombre.Text = ""
        ' Each combo must hold at least one item, or setting index 0 throws.
        cbSeccion.SelectedIndex = 0
        cbTemporada.SelectedIndex = 0
        cbAutor.SelectedIndex = 0
        cbEditorial.SelectedIndex = 0
        cbGenero.SelectedIndex = 0
        cbLengua.SelectedIndex = 0
        txtIsbn.Text = ""
        txtNroPag.Text = "0"
        txtUbicacion.Text = ""
        txtEncuadernacion.Text = ""
        txtSinopsis.Text = ""
        cbProveedor.SelectedIndex = 0
        txtCodProveedor.Text = ""

        txtCodigoBarras.Text = ""
        txtcodigo.Text = "0"
        txtmargen.Text = "0"
        txtPrecio.Text = "0"
        txtCoste.Text = "0"
        txtEntrada.Text = "0"
        txtSalida.Text = "0"
        txtStockMinimo.Text = "0"
        txtStock.Text = "0"
        txtImpuesto.Text = "0"
        txtSegundoImpuesto.Text = "0"
        picColor.BackColor = Color.Transparent
        picColor.Tag = ""
        picImagen.Image = Nothing
        picImagen.Tag = ""
        chMostrarEnCaja.Checked = True
    End Sub
    Private Sub SearchProductGrid(sender As Object, e As EventArgs) Handles cmdBuscar.Click

        Dim reg As String

        Dim buscarProducto As Buscar.ProductosTextilGenerico = New Buscar.ProductosTextilGenerico
        reg = buscarProducto.Buscar(Connection)
        If reg <> "" Then
            'Muestra la ficha del id que ha eligido el usuario
            Dim i As Integer
            ' The filter result is not used; BuscarEnGrid then selects the row that matches the
            ' chosen codes.
            i = MainForm.Filtrar_DataGridView("", "", ProductBindings, grid_Productos)
            Dim var() As String
            var = Split(reg, "◘") ' Split: Divide un string en un array
            Dim codProducto As String = var(1)
            Dim codcomercial As String = var(2)
            MainForm.BuscarEnGrid(codProducto, codcomercial, CStr(1128), "TXT", grid_Productos)
            MostrarProducto()

        End If
    End Sub

    ''' <summary>
    ''' Despite the method's name, this click switches to delete mode and shows the delete warning.
    ''' </summary>
    Private Sub StartEditProduct(sender As Object, e As EventArgs) Handles cmdEliminar.Click

        If CStr(UtilityHelper.ObtenerTipoLic()) = "BÁSICA" Then
            Dim frM3 As New frmModCaducado(Connection, PreviousCode, PreviousName, ResizeHelper, StringBuffer2)
            frM3.ShowDialog()
        Else
            ModoCambios()
            TextValue5 = "ELIMINAR"
            UpdateInfoLabels("ELIMINAR")
            lblMensajeEliminar.Visible = True
        End If

    End Sub
    Private Sub SaveProduct(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        Dim codigoBueno As Long
        ' The barcode is checked only when the main code is free, so a clash on either code gives
        ' a nonzero codigoBueno and blocks add and modify.
        codigoBueno = MainForm.ExisteCodigo(DatabaseHelper, txtcodigo.Text, LongValue1)

        '''ESTO SE HACE PARA COMPROBAR QUE NO HAY UN PRODUCTO CON EL MISMO CODIGO DE BARRAS'''
        If txtCodigoBarras.Text.Length > 0 And codigoBueno = 0 Then ''''''' NO SE SUPONE QUE HAY POR QUE EL CODIGO ES EL PRINCIPAL Y NO PUEDE HABER YA UN CODIGO IGUAL''
            codigoBueno = MainForm.ComprobarCodBarras(DatabaseHelper, txtCodigoBarras.Text, LongValue1)
        End If

        Select Case TextValue5
            Case "ANYADIR"
                If codigoBueno = 0 Then

                    If guardar_datos() Then
                        OcultarControlesSecundarios()
                        ' After a successful add, FlagTwo is reset from the form's modify
                        ' restriction, which decides whether later combo changes enter change
                        ' mode.
                        FlagTwo = ColorHelper.ObtenerRestriccionModificar(Me.Name) 'Devuelve un boolean
                    End If

                Else
                    MsgBox("Ya existe otro producto con este código" + MainForm.obtenernomProdXCodigo(DatabaseHelper, Str(codigoBueno)), MsgBoxStyle.OkOnly, "Atención")

                End If
            Case "MODIFICAR"
                If codigoBueno = 0 Then
                    If guardar_datos() Then
                        OcultarControlesSecundarios()
                    End If

                Else
                    Dim r
                    r = MsgBox("Ya existe otro producto con este código" + MainForm.obtenernomProdXCodigo(DatabaseHelper, Str(codigoBueno)), MsgBoxStyle.OkOnly, "Atención")

                End If

            Case "ELIMINAR"
                ' Delete calls the parameterless SaveProduct overload and skips the duplicate-code
                ' result computed above.
                SaveProduct()
                OcultarControlesSecundarios()
        End Select

    End Sub
End Class
