' Manages a textile product's assigned colours and sizes, along with the filter, navigation and
' focus handlers of the product form. Catalogue and assigned lists are read from the database into
' ObjetoPanel buttons shown by touch panels with MostrarLista. Clicking a catalogue button adds a
' copy to _assignedColors or _assignedSizes, and clicking an assigned button removes it. After
' each change the form calls the matching row-building or filtering routine and redisplays the
' list. When _isEditing and _autoSaveEnabled are both set, it also calls ModoCambios. The four
' Select handlers move grid_Productos' current cell and then call MostrarProducto.
Imports Utilidades.ColoresForm
Imports Utilidades.Foco
Imports System.Data.SqlClient
Imports PanelTactil
Imports Utilidades


Partial Public Class frm_ProductoTexTallaColor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds _assignedColors from the product's rows in PRODUCTOS_TEXTIL_COLOR, sorted by
    ''' description. Clearing first keeps a reload from doubling the list. _productId is joined into
    ''' the SQL text as a bare number, so it must hold the numeric product code.
    ''' </summary>
    Private Sub LoadAssignedColors()
        _assignedColors.Clear()
        Dim objdr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT P.COD_PROD_TEXTIL,P.NOMBRE, T.COD_COLOR, T.DESCRIPCION FROM PRODUCTOS_TEXTIL_COLOR T INNER JOIN PRODUCTOS_TEXTIL P ON T.COD_PROD_TEXTIL=P.COD_PROD_TEXTIL WHERE T.COD_PROD_TEXTIL = " & _productId & " ORDER BY T.DESCRIPCION ASC")
        While objdr.Read
            CrearObjetoPanel(objpanel_ColorAsignado, objdr("COD_PROD_TEXTIL"), objdr("DESCRIPCION"), "", objdr("COD_COLOR"))
            ' Wiring RemoveAssignedColor makes a click on an assigned colour take it back out of
            ' the list.
            AddHandler objpanel_ColorAsignado.ClickBoton, AddressOf Me.RemoveAssignedColor
            _assignedColors.Add(objpanel_ColorAsignado)
        End While
        panelColoresAsignados.MostrarLista(_assignedColors)
    End Sub

    ''' <summary>
    ''' Fills the colour catalogue from PRODUCTOS_ESTILISMO_DISEÑO_COLOR in whatever order the
    ''' database returns, since there is no ORDER BY. The list is local; AddAssignedColor checks
    ''' duplicates against _assignedColors, not this list.
    ''' </summary>
    Private Sub LoadColors()
        Dim objListColores As New List(Of Object)
        Dim objdr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT COD_COLOR, DESCRIPCION FROM PRODUCTOS_ESTILISMO_DISEÑO_COLOR")
        While objdr.Read
            CrearObjetoPanel(objpanel_Color, "", objdr("DESCRIPCION"), "", objdr("COD_COLOR"))
            AddHandler objpanel_Color.ClickBoton, AddressOf Me.AddAssignedColor
            objListColores.Add(objpanel_Color)
        End While
        panelColores.MostrarLista(objListColores)
    End Sub


    ''' <summary>
    ''' Same pattern as LoadAssignedColors for sizes: clears and refills _assignedSizes from
    ''' PRODUCTOS_TEXTIL_TALLA for _productId, sorted by description, with RemoveAssignedSize on
    ''' each button.
    ''' </summary>
    Private Sub LoadAssignedSizes()
        _assignedSizes.Clear()
        Dim objdr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT P.COD_PROD_TEXTIL,P.NOMBRE, T.COD_TALLA, T.DESCRIPCION FROM PRODUCTOS_TEXTIL_TALLA T INNER JOIN PRODUCTOS_TEXTIL P ON T.COD_PROD_TEXTIL=P.COD_PROD_TEXTIL WHERE T.COD_PROD_TEXTIL = " & _productId & " ORDER BY T.DESCRIPCION ASC")
        While objdr.Read
            CrearObjetoPanel(objpanel_TallaAsignada, "", objdr("DESCRIPCION"), "", objdr("COD_TALLA"))
            AddHandler objpanel_TallaAsignada.ClickBoton, AddressOf Me.RemoveAssignedSize
            _assignedSizes.Add(objpanel_TallaAsignada)
        End While
        panelTallasAsignadas.MostrarLista(_assignedSizes)
    End Sub
    ''' <summary>
    ''' Size catalogue counterpart of LoadColors, also unsorted; its buttons call AddAssignedSize.
    ''' </summary>
    Private Sub LoadSizes()
        Dim objListTallas As New List(Of Object)
        Dim objdr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT COD_TALLA,DESCRIPCION FROM PRODUCTOS_ESTILISMO_DISEÑO_TALLAS")
        While objdr.Read
            CrearObjetoPanel(objpanel_Talla, "", objdr("DESCRIPCION"), "", objdr("COD_TALLA"))
            AddHandler objpanel_Talla.ClickBoton, AddressOf Me.AddAssignedSize
            objListTallas.Add(objpanel_Talla)
        End While
        panelTallas.MostrarLista(objListTallas)
    End Sub


    ''' <summary>
    ''' Maps a colour name to a drawing colour. Any other value (the callers pass numbers) returns the default Color, which
    ''' is Color.Empty.
    ''' </summary>
    Private Function GetColorForValue(ByVal pCodigoColor As String) As System.Drawing.Color
        Select Case pCodigoColor
            Case "Aguamarina"
                GetColorForValue = Color.Aquamarine
            Case "Caqui"
                GetColorForValue = Color.Khaki
            Case "Coral"
                GetColorForValue = Color.Coral
            Case "Beige"
                GetColorForValue = Color.Beige
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' Filters grid_Productos by the supplier in the clicked panel. A panel with no Valor means no
    ''' supplier, so the code falls back to FILTRAR_TODOS and the label is blanked. The section
    ''' argument is fixed to FILTRAR_TODOS, so the grid is filtered by supplier alone.
    ''' </summary>
    Private Sub FilterBySupplier(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        Dim CodProv As String
        ' e must be the ObjetoPanel raised by the touch panel, or the late-bound assignment fails
        ' at run time. The New instance above is replaced at once.
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing Then
            CodProv = FILTRAR_TODOS : lblFiltro.Text = ""
        Else
            ' Valor must hold a Principal.Proveedor; its codigo drives the filter and its nombre
            ' is shown.
            Dim objProv As Principal.Proveedor = objPanelSeleccionado.Valor
            CodProv = objProv.codigo : lblFiltro.Text = objProv.nombre
        End If
        Dim intNumElementos As Integer = _mainForm.Filtrar_DataGridView(FILTRAR_TODOS, CodProv, _productBindingSource, grid_Productos)

    End Sub

    ''' <summary>
    ''' Records a supplier choice without touching the grid. The code goes into lblNomProveedor.Tag
    ''' (FILTRAR_TODOS when none) and the name into its Text.
    ''' </summary>
    Private Sub SetSupplierLabel(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing Then
            lblNomProveedor.Tag = FILTRAR_TODOS : lblNomProveedor.Text = ""
        Else
            Dim objProv As Principal.Proveedor = objPanelSeleccionado.Valor
            lblNomProveedor.Tag = objProv.codigo : lblNomProveedor.Text = objProv.nombre
        End If
    End Sub

    ''' <summary>
    ''' Section counterpart of FilterBySupplier. The section code is the first argument and the
    ''' supplier is fixed to FILTRAR_TODOS, so the grid is filtered by section alone.
    ''' </summary>
    Private Sub FilterBySection(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        Dim CodSeccion As String
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing Then
            CodSeccion = FILTRAR_TODOS : lblFiltro.Text = ""
        Else
            Dim objSec As Principal.Seccion = objPanelSeleccionado.Valor
            CodSeccion = objSec.codigo : lblFiltro.Text = objSec.nombre
        End If

        Dim intNumElementos As Integer = _mainForm.Filtrar_DataGridView(CodSeccion, FILTRAR_TODOS, _productBindingSource, grid_Productos)
    End Sub

    ''' <summary>
    ''' Section counterpart of SetSupplierLabel, storing the code in lblNomSeccion.Tag and the name
    ''' in its Text.
    ''' </summary>
    Private Sub SetSectionLabel(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing Then
            lblNomSeccion.Tag = FILTRAR_TODOS : lblNomSeccion.Text = ""
        Else
            Dim objSec As Principal.Seccion = objPanelSeleccionado.Valor
            lblNomSeccion.Tag = objSec.codigo : lblNomSeccion.Text = objSec.nombre
        End If
    End Sub

    ''' <summary>
    ''' Removes the panel in e from _assignedColors and passes its colour code to FiltrarPorColor
    ''' before the list is redrawn. Panels with no Valor are ignored.
    ''' </summary>
    Private Sub RemoveAssignedColor(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing = False Then
            Dim eliminar As Boolean = _assignedColors.Remove(objPanelSeleccionado)
            FiltrarPorColor(objPanelSeleccionado.Valor)
            panelColoresAsignados.MostrarLista(_assignedColors)
            ' The form is flagged as modified only while editing with auto-save on; every handler
            ' here that changes the product repeats this check.
            If _isEditing Then
                If _autoSaveEnabled Then ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a catalogue colour to the product. The loop marks a duplicate when any assigned panel
    ''' has an equal Valor. For example, with codes 3 and 7 assigned, clicking 7 does nothing, while
    ''' clicking 5 adds a third entry.
    ''' </summary>
    Private Sub AddAssignedColor(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        Dim bExisteColor As Boolean = False
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing = False Then
            For Each pano As ObjetoPanel In _assignedColors
                If pano.Valor = objPanelSeleccionado.Valor Then bExisteColor = True
            Next
            If bExisteColor = False Then

                ' A fresh panel is built so the catalogue button stays in panelColores. It copies
                ' the text and code and uses the catalogue button's frame colour as its button
                ' colour.
                objpanel_ColorAsignado = New ObjetoPanel
                CrearObjetoPanel(objpanel_ColorAsignado, "", objPanelSeleccionado.TextoBoton, "", objPanelSeleccionado.Valor)
                objpanel_ColorAsignado.ColorBoton = objPanelSeleccionado.ColorMarcoBoton
                ' This gives the new button the same remove behaviour as buttons loaded by
                ' LoadAssignedColors.
                AddHandler objpanel_ColorAsignado.ClickBoton, AddressOf Me.RemoveAssignedColor
                _assignedColors.Add(objpanel_ColorAsignado)
                ' FillRowsBySize receives the new colour code before the assigned list is redrawn.
                FillRowsBySize(objPanelSeleccionado.Valor)
                panelColoresAsignados.MostrarLista(_assignedColors)
                If _isEditing Then
                    If _autoSaveEnabled Then ModoCambios()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Size counterpart of RemoveAssignedColor, passing the size code to FiltrarPorTalla.
    ''' </summary>
    Private Sub RemoveAssignedSize(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing = False Then
            Dim eliminar As Boolean = _assignedSizes.Remove(objPanelSeleccionado)
            FiltrarPorTalla(objPanelSeleccionado.Valor)
            panelTallasAsignadas.MostrarLista(_assignedSizes)
            If _isEditing Then
                If _autoSaveEnabled Then ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Size counterpart of AddAssignedColor with the same duplicate check by Valor. No button
    ''' colour is copied, and the new size code goes to FillRowsByColor.
    ''' </summary>
    Private Sub AddAssignedSize(ByVal sender, ByVal e)
        Dim objPanelSeleccionado As New ObjetoPanel
        Dim bExiste As Boolean = False
        objPanelSeleccionado = e
        If objPanelSeleccionado.Valor Is Nothing = False Then
            For Each pano As ObjetoPanel In _assignedSizes
                If pano.Valor = objPanelSeleccionado.Valor Then bExiste = True
            Next
            If bExiste = False Then
                objpanel_TallaAsignada = New ObjetoPanel
                CrearObjetoPanel(objpanel_TallaAsignada, "", objPanelSeleccionado.TextoBoton, "", objPanelSeleccionado.Valor)
                AddHandler objpanel_TallaAsignada.ClickBoton, AddressOf Me.RemoveAssignedSize
                _assignedSizes.Add(objpanel_TallaAsignada)
                FillRowsByColor(objPanelSeleccionado.Valor)
                panelTallasAsignadas.MostrarLista(_assignedSizes)
                If _isEditing Then
                    If _autoSaveEnabled Then ModoCambios()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves to the row after the current one, or to row 0 when there is no current row. Nothing
    ''' happens unless the grid has at least two rows.
    ''' </summary>
    Private Sub SelectNextRow(ByVal sender As Object, ByVal e As EventArgs)
        If grid_Productos.RowCount > 1 Then
            Dim NumeroRegistroActual As Int64
            If grid_Productos.CurrentRow Is Nothing Then NumeroRegistroActual = 0
            If Not grid_Productos.CurrentRow Is Nothing Then NumeroRegistroActual = grid_Productos.CurrentRow.Index + 1
            ' Comparison operators and = share precedence and run left to right, so this reads
            ' (index < count) = False. It clamps at the end: with 5 rows and index 4 current, 5 is
            ' not below 5, so the row stays at 4.
            If NumeroRegistroActual < grid_Productos.Rows.Count = False Then NumeroRegistroActual = grid_Productos.Rows.Count - 1
            grid_Productos.ClearSelection()
            ' Setting CurrentCell is what moves the current row. Column 4 must exist and be
            ' visible, as DataGridView rejects a hidden current cell; the same column is used by
            ' all four navigation handlers.
            grid_Productos.CurrentCell = grid_Productos.Rows(NumeroRegistroActual).Cells(4)
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    ''' <summary>
    ''' Jumps to the last row (RowCount - 1), with the same two-row minimum as SelectNextRow.
    ''' </summary>
    Private Sub SelectLastRow(ByVal sender As Object, ByVal e As EventArgs)
        If grid_Productos.RowCount > 1 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(grid_Productos.RowCount - 1).Cells(4)
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    ''' <summary>
    ''' Moves to the previous row, clamping at 0. With index 0 current, 0 - 1 = -1 becomes 0, so the
    ''' first row stays selected.
    ''' </summary>
    Private Sub SelectPreviousRow(ByVal sender As Object, ByVal e As EventArgs)
        If grid_Productos.RowCount > 1 Then
            Dim NumeroRegistroActual As Int64
            If grid_Productos.CurrentRow Is Nothing Then NumeroRegistroActual = 0
            If Not grid_Productos.CurrentRow Is Nothing Then
                NumeroRegistroActual = grid_Productos.CurrentRow.Index - 1
                If NumeroRegistroActual < 0 Then NumeroRegistroActual = 0
            End If
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(NumeroRegistroActual).Cells(4)
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    ''' <summary>
    ''' Jumps to row 0, with the same two-row minimum.
    ''' </summary>
    Private Sub SelectFirstRow(ByVal sender As Object, ByVal e As EventArgs)
        If grid_Productos.RowCount > 1 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows(0).Cells(4)
            grid_Productos.Refresh()
            MostrarProducto()
        End If
    End Sub

    ''' <summary>
    ''' Opens a text file named after the form title, with '/' removed and the name lower-cased. A
    ''' title "Tallas/Color" maps to Productos\tallascolor.txt under the startup folder.
    ''' Process.Start hands the path to the shell's .txt association, and nothing happens when the
    ''' file is missing.
    ''' </summary>
    Private Sub OpenTitleExecutable(ByVal sender As Object, ByVal e As EventArgs)
        If System.IO.File.Exists(Application.StartupPath & "\Productos\" & LCase(Replace(lblTitulo.Text, "/", "")) & ".txt") Then
            Dim dsd = Process.Start(Application.StartupPath & "\Productos\" & LCase(Replace(lblTitulo.Text, "/", "")) & ".txt")
        End If
    End Sub

    ''' <summary>
    ''' sender is typed Object, so BackColor is resolved late and any control with that property can
    ''' share this handler. It applies the focus colour from _colorHelper.
    ''' </summary>
    Private Sub ApplyFocusColor2(ByVal sender As Object, ByVal e As EventArgs)
        Dim objObject As Object = sender
        objObject.BackColor = _colorHelper.ObtenerColor_Foco
    End Sub
    ''' <summary>
    ''' Counterpart of ApplyFocusColor2 that sets the normal text box colour from _colorHelper.
    ''' </summary>
    Private Sub ApplyTextBoxColor2(ByVal sender As Object, ByVal e As EventArgs)
        Dim objObject As Object = sender
        objObject.BackColor = _colorHelper.ObtenercolorTextBox
    End Sub


    ''' <summary>
    ''' Shared change handler that calls ModoCambios only when editing with auto-save on.
    ''' </summary>
    Private Sub ApplyChangeModeIfEditing(ByVal sender As Object, ByVal e As EventArgs)
        If _isEditing Then
            If _autoSaveEnabled Then ModoCambios()
        End If
    End Sub

    ''' <summary>
    ''' Copies the text of txtnombre into both info labels, then applies the same edit check as
    ''' ApplyChangeModeIfEditing.
    ''' </summary>
    Private Sub SyncInfoLabels(sender As Object, e As EventArgs)
        lblNomProdColorInfo.Text = txtnombre.Text
        lblNomProdTallaInfo.Text = txtnombre.Text
        If _isEditing Then
            If _autoSaveEnabled Then ModoCambios()
        End If
    End Sub
End Class
