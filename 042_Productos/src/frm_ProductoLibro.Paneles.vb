' Builds touch-panel button lists of suppliers, sections and publishers from the database, and
' filters the product grid when one of those buttons is pressed. Each loader reads rows through
' DatabaseHelper and turns each row into a PanelTactil.ObjetoPanel with ConfigurarPanelObjeto. It
' then attaches a filter handler and passes the list to a panel's MostrarLista. The filter
' handlers read the pressed panel's Valor back, where Nothing means "all", and pass a code to
' MainForm's grid filters. The rest moves the current grid row, opens the user manual, tints
' focused inputs and switches the form into change mode when text is edited.
Imports Utilidades
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports Utilidades.ValidarDatos

Partial Public Class frm_ProductoLibro
    Inherits System.Windows.Forms.Form

#Region " Declaraciones propias "
#Region " Declaraciones de controles "


#End Region


    ''' <summary>
    ''' Creates a fresh panel and assigns it to the caller's variable through ByRef, so the field
    ''' passed in ends up pointing to the last panel built; each caller adds it to its list before
    ''' the next call. The label text color copies lblTitulo, and valor is kept in Valor for the
    ''' click handlers.
    ''' </summary>
    Private Sub ConfigurarPanelObjeto(ByRef objPanel As PanelTactil.ObjetoPanel, ByVal colorFondo As Color, ByVal texto As String, ByVal textoSecundario As String, ByVal valor As Object)
        objPanel = New PanelTactil.ObjetoPanel
        objPanel.VisibleLabel = False
        objPanel.ColorBoton = colorFondo
        objPanel.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objPanel.ColorLetraLabel = lblTitulo.ForeColor
        objPanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
        objPanel.FuenteTextoBoton = New Font("Microsoft Sans Serif", 12.0F, FontStyle.Bold)
        objPanel.TextoBoton = texto
        objPanel.ColorMarcoBoton = ColorHelper.ObtenerColor_MarcoBoton
        objPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        objPanel.Valor = valor
    End Sub

    Public Sub CargarProveedores()
        Dim Top As Integer = 15
        Dim VarPanelesProveedores As List(Of Object) = New List(Of Object)
        ' Rows come sorted by name, so the buttons appear alphabetically after the leading "all"
        ' button.
        Dim DR As DataTableReader = DatabaseHelper.ConsultaBD_DataTableReader("SELECT Codigo, Nombre, Titular, Direccion, Telefono, Color FROM Proveedores ORDER BY Nombre")
        Dim varColorFondo As Color


        ' The first entry has Valor Nothing, which FiltrarPorProveedor reads as "all suppliers".
        ConfigurarPanelObjeto(objpanel_Prov, ObtenerColorPorValor(Colores.Azul_Pastel), "TODOS LOS PROVEEDORES", "", Nothing)
        AddHandler objpanel_Prov.ClickBoton, AddressOf FiltrarPorProveedor
        VarPanelesProveedores.Add(objpanel_Prov)

        While DR.Read
            ' A Color value longer than six characters is taken as a stored ARGB integer, and its
            ' alpha is forced to 255 so the button is opaque. Shorter values fall back to a color
            ' chosen from Top Mod 19. With Top starting at 15 and growing by 88, the first three
            ' rows pass 15, 8 and 1.
            If (DR.Item("Color").ToString.Length > 6) _
                Then varColorFondo = Color.FromArgb(255, Color.FromArgb(CInt(DR.Item("Color")))) _
                Else varColorFondo = ObtenerColorPorValor(Top Mod 19)

            ' The Proveedor built from the row becomes the panel's Valor, giving the click handler
            ' the code and name without another query.
            ConfigurarPanelObjeto(objpanel_Prov, varColorFondo, CStr(DR.Item("Nombre")), "", New Principal.Proveedor(DR.Item("Codigo").ToString, DR.Item("Nombre").ToString, DR.Item("Titular").ToString, DR.Item("Direccion").ToString, DR.Item("Telefono").ToString))
            AddHandler objpanel_Prov.ClickBoton, AddressOf FiltrarPorProveedor
            VarPanelesProveedores.Add(objpanel_Prov)

            ' Top is not used for layout here; it only drives the fallback color index.
            Top += 88
        End While
        panelProveedores.MostrarLista(VarPanelesProveedores)
    End Sub

    Public Sub CargarSecciones()
        Dim Top As Integer = 27
        Dim VarPanelesSecciones As List(Of Object) = New List(Of Object)
        ' Same pattern as CargarProveedores, read from the Secciones table.
        Dim DR As DataTableReader = DatabaseHelper.ConsultaBD_DataTableReader("SELECT Codigo, Nombre, Titular, Direccion, Telefono, Color FROM Secciones ORDER BY Nombre")
        Dim varColorFondo As Color


        ConfigurarPanelObjeto(objpanel_Secc, ObtenerColorPorValor(Colores.CrudoOscuro), "TODAS LAS SECCIONES", "", Nothing)
        ' This leading button's Valor is Nothing, so its handler filters with CodigoTodas.
        AddHandler objpanel_Secc.ClickBoton, AddressOf FiltrarPorProveedor
        VarPanelesSecciones.Add(objpanel_Secc)

        While DR.Read
            ' With Top starting at 27, the fallback indices for the first three rows are 8, 1 and
            ' 13.
            If (DR.Item("Color").ToString.Length > 6) _
                Then varColorFondo = Color.FromArgb(255, Color.FromArgb(CInt(DR.Item("Color")))) _
                Else varColorFondo = ObtenerColorPorValor(Top Mod 19)

            ConfigurarPanelObjeto(objpanel_Secc, varColorFondo, CStr(DR.Item("Nombre")), "", New Principal.Seccion(DR.Item("Codigo").ToString, DR.Item("Nombre").ToString, DR.Item("Titular").ToString, DR.Item("Direccion").ToString, DR.Item("Telefono").ToString))
            AddHandler objpanel_Secc.ClickBoton, AddressOf FiltrarPorSeccion
            VarPanelesSecciones.Add(objpanel_Secc)

            Top += 88
        End While
        panelSecciones.MostrarLista(VarPanelesSecciones)

    End Sub

    Public Sub CargarEditoriales()
        Dim Top As Integer = 27
        Dim VarPanelesSecciones As List(Of Object) = New List(Of Object)
        ' The Color column is selected but never read; every row gets a computed color.
        Dim DR As DataTableReader = DatabaseHelper.ConsultaBD_DataTableReader("SELECT Codigo, Nombre, Color FROM Editoriales ORDER BY Nombre")
        Dim varColorFondo As Color


        ' The "all" button reuses objpanel_Secc, and the list goes to panelSecciones, so this list
        ' replaces whatever CargarSecciones showed there.
        ConfigurarPanelObjeto(objpanel_Secc, ObtenerColorPorValor(Colores.CrudoOscuro), "TODAS LAS SECCIONES", "", Nothing)
        AddHandler objpanel_Secc.ClickBoton, AddressOf FiltrarPorProveedor
        VarPanelesSecciones.Add(objpanel_Secc)

        While DR.Read
            ' Top starts at 27 and grows by 103, giving Mod 13 indices of 1, 0 and 12 for the
            ' first three rows.
            varColorFondo = ObtenerColorPorValor(Top Mod 13)

            ConfigurarPanelObjeto(objpanel_Secc, varColorFondo, CStr(DR.Item("Nombre")), "", New Principal.Editorial(DR.Item("Codigo").ToString, DR.Item("Nombre").ToString))
            AddHandler objpanel_Secc.ClickBoton, AddressOf FiltrarPorEditorial
            VarPanelesSecciones.Add(objpanel_Secc)
            Top += 103
        End While

        panelSecciones.MostrarLista(VarPanelesSecciones)

    End Sub


    ''' <summary>
    ''' Maps a Colores value to a fixed system color. Caso is Object, so Select Case compares late
    ''' bound. Any value not listed leaves the function result at the default Color value.
    ''' </summary>
    Private Function ObtenerColorPorValor(ByVal Caso As Object) As Color
        Select Case Caso
            Case Colores.Azul_Pastel : ObtenerColorPorValor = Color.Aquamarine
            Case Colores.Crudo : ObtenerColorPorValor = Color.Khaki
            Case Colores.Naranja : ObtenerColorPorValor = Color.Coral
            Case Colores.Rosa_Palo : ObtenerColorPorValor = Color.Beige
        End Select
    End Function




#End Region

    ''' <summary>
    ''' Handler for the supplier buttons; e carries the clicked ObjetoPanel rather than an
    ''' EventArgs. A Nothing Valor selects CodigoTodas and clears lblFiltro. Otherwise the
    ''' supplier's code filters the grid and its name is shown.
    ''' </summary>
    Private Sub FiltrarPorProveedor(ByVal sender As System.Object, ByVal e As System.Object)
        Dim VarObjeto As New PanelTactil.ObjetoPanel
        Dim varCodigo As String

        VarObjeto = CType(e, PanelTactil.ObjetoPanel)

        If VarObjeto.Valor Is Nothing Then
            varCodigo = CodigoTodas
            lblFiltro.Text = ""
        Else
            Dim varProveedor As Principal.Proveedor = VarObjeto.Valor
            varCodigo = varProveedor.codigo
            lblFiltro.Text = varProveedor.nombre
        End If
        ' The supplier code goes in the second argument while the first stays CodigoTodas; the
        ' returned count is not used.
        Dim Reg As Integer = MainForm.FiltrarLibro_DataGridView(CodigoTodas, varCodigo, Me.ProductBindings, grid_Productos)

    End Sub

    Private Sub FiltrarPorEditorial(ByVal sender As System.Object, ByVal e As System.Object)
        Dim VarObjeto As New PanelTactil.ObjetoPanel
        Dim varCodigo As String

        VarObjeto = CType(e, PanelTactil.ObjetoPanel)

        If VarObjeto.Valor Is Nothing Then
            varCodigo = CodigoTodas
            lblFiltro.Text = ""
        Else
            Dim varEditorial As Principal.Editorial = VarObjeto.Valor
            varCodigo = varEditorial.codigo
            lblFiltro.Text = varEditorial.nombre
        End If
        ' Here the publisher code takes the first position and the second stays CodigoTodas, the
        ' reverse of FiltrarPorProveedor.
        Dim Reg As Integer = MainForm.FiltrarLibro_DataGridView(varCodigo, CodigoTodas, Me.ProductBindings, grid_Productos)

    End Sub

    Private Sub FiltrarPorSeccion(ByVal sender As System.Object, ByVal e As System.Object)
        Dim VarObjeto As New PanelTactil.ObjetoPanel
        Dim varCodigo As String

        VarObjeto = CType(e, PanelTactil.ObjetoPanel)

        If VarObjeto.Valor Is Nothing Then
            varCodigo = CodigoTodas
            lblFiltro.Text = ""
        Else
            Dim varSeccion As Principal.Seccion = VarObjeto.Valor
            varCodigo = varSeccion.codigo
            lblFiltro.Text = varSeccion.nombre
        End If
        ' Sections go through Filtrar_DataGridView instead of FiltrarLibro_DataGridView, with the
        ' code in the first argument.
        Dim Reg As Integer = MainForm.Filtrar_DataGridView(varCodigo, CodigoTodas, Me.ProductBindings, grid_Productos)

    End Sub

    ''' <summary>
    ''' Moves to the row after the current one and shows it; with no current row it goes to row 0.
    ''' </summary>
    Private Sub IrSiguienteProducto(sender As Object, e As EventArgs) Handles cmdSiguiente.Click
        If grid_Productos.RowCount > 0 Then
            Dim PosicionActual As Long

            If grid_Productos.CurrentRow Is Nothing Then
                PosicionActual = 0
            Else
                PosicionActual = grid_Productos.CurrentRow.Index + 1
            End If

            ' Clamps at the last row. With 5 rows and current index 4, the target 5 becomes 4, so
            ' pressing at the end stays put.
            If PosicionActual >= grid_Productos.Rows.Count Then PosicionActual = grid_Productos.Rows.Count - 1

            grid_Productos.ClearSelection()
            ' Setting CurrentCell is what moves the current row; the grid needs a column named
            ' "Código" for this lookup.
            grid_Productos.CurrentCell = grid_Productos.Rows.Item(PosicionActual).Cells("Código")
            grid_Productos.Refresh()
            ' MostrarProducto runs after the move so the detail fields follow the new current row.
            Me.MostrarProducto()

        End If
    End Sub

    Private Sub IrUltimoProducto(sender As Object, e As EventArgs) Handles cmdUltimo.Click
        If grid_Productos.RowCount > 0 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows.Item(grid_Productos.RowCount - 1).Cells("Código")
            grid_Productos.Refresh()
            Me.MostrarProducto()

        End If
    End Sub

    Private Sub IrAnteriorProducto(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        If grid_Productos.RowCount > 0 Then
            Dim PosicionActual As Long

            If grid_Productos.CurrentRow Is Nothing Then
                PosicionActual = 0
            Else
                ' From index 0 this gives -1, which the next line clamps back to 0.
                PosicionActual = grid_Productos.CurrentRow.Index - 1
                If PosicionActual < 0 Then PosicionActual = 0
            End If

            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows.Item(PosicionActual).Cells("Código")
            grid_Productos.Refresh()
            Me.MostrarProducto()

        End If

    End Sub

    Private Sub IrPrimerProducto(sender As Object, e As EventArgs) Handles cmdPrimero.Click
        If grid_Productos.RowCount > 0 Then
            grid_Productos.ClearSelection()
            grid_Productos.CurrentCell = grid_Productos.Rows.Item(0).Cells("Código")
            grid_Productos.Refresh()
            Me.MostrarProducto()

        End If
    End Sub

    Private Sub AbrirManual(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        ' The path is the startup folder, then RUTA_MANUALES, then the form title in lowercase
        ' with spaces removed, then REFERENCIA_MANUAL_USUARIO. For example, a title of "Ficha
        ' Libro" gives "fichalibro". Nothing happens if the file does not exist.
        If File.Exists(Application.StartupPath & _
                       RUTA_MANUALES & _
                       LCase(Replace(Me.lblTitulo.Text, " ", "")) & _
                       REFERENCIA_MANUAL_USUARIO _
                       ) Then
            Dim help As Process = Process.Start(Application.StartupPath & _
                                          RUTA_MANUALES & _
                                          LCase(Replace(Me.lblTitulo.Text, " ", "")) & _
                                          REFERENCIA_MANUAL_USUARIO _
                                          )
        End If
    End Sub

    Private Sub CambiarColorFoco(sender As Object, e As EventArgs) Handles cbTemporada.GotFocus, txtPrecio.GotFocus, txtImpuesto.GotFocus, txtCoste.GotFocus, txtmargen.GotFocus, txtCodProveedor.GotFocus, txtStock.GotFocus, cbProveedor.GotFocus, cbSeccion.GotFocus, txtCodigoBarras.GotFocus, txtStockMinimo.GotFocus, txtSegundoImpuesto.GotFocus, txtnombre.GotFocus, txtcodigo.GotFocus, cbEditorial.GotFocus, cbGenero.GotFocus, cbAutor.GotFocus, txtEncuadernacion.GotFocus, txtNroPag.GotFocus, txtUbicacion.GotFocus, txtIsbn.GotFocus, cbLengua.GotFocus, txtSinopsis.GotFocus
        ' sender is Object, so BackColor is resolved late bound; every control in the Handles list
        ' must expose BackColor.
        sender.BackColor = ColorHelper.ObtenerColor_Foco()
    End Sub

    Private Sub CambiarColorTextoBox(sender As Object, e As EventArgs) Handles cbTemporada.LostFocus, txtPrecio.LostFocus, txtImpuesto.LostFocus, txtCoste.LostFocus, txtmargen.LostFocus, txtCodProveedor.LostFocus, txtStock.LostFocus, cbProveedor.LostFocus, cbSeccion.LostFocus, txtCodigoBarras.LostFocus, txtStockMinimo.LostFocus, txtSegundoImpuesto.LostFocus, txtnombre.LostFocus, txtcodigo.LostFocus, cbEditorial.LostFocus, cbGenero.LostFocus, cbAutor.LostFocus, txtEncuadernacion.LostFocus, txtNroPag.LostFocus, txtUbicacion.LostFocus, txtIsbn.LostFocus, cbLengua.LostFocus, txtSinopsis.LostFocus
        ' Restores the normal input color when any of the same controls loses focus.
        sender.BackColor = ColorHelper.ObtenercolorTextBox()
    End Sub

    ''' <summary>
    ''' Only text boxes are listed, so combo box edits do not enter change mode here. Both FlagTwo
    ''' and FlagOne must be True.
    ''' </summary>
    Private Sub ComprobarModoCambios(sender As Object, e As EventArgs) Handles txtPrecio.TextChanged, txtImpuesto.TextChanged, txtmargen.TextChanged, txtCodProveedor.TextChanged, txtCodigoBarras.TextChanged, txtStockMinimo.TextChanged, txtSegundoImpuesto.TextChanged, txtnombre.TextChanged, txtcodigo.TextChanged, txtEncuadernacion.TextChanged, txtNroPag.TextChanged, txtUbicacion.TextChanged, txtIsbn.TextChanged, txtSinopsis.TextChanged
        If FlagTwo Then
            If FlagOne Then
                ModoCambios()
            End If
        End If
    End Sub


    Sub ModoCambios()
        ' Places the confirm/cancel frame at Top 181, left-aligned with cmdPrimero.
        fm_boton.Top = 181
        fm_boton.Left = cmdPrimero.Left

        fm_boton.Visible = True
        lblMensajeEliminar.Visible = True

        ' TextValue5 is set only while it is empty, so later keystrokes skip UpdateInfoLabels
        ' until TextValue5 is emptied again.
        If TextValue5 = "" Then
            TextValue5 = Estados.Cambiando
            UpdateInfoLabels(LibroTemporal)
        End If

    End Sub


    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.OcultarControlesSecundarios()
        ' After the product is redisplayed, FlagTwo is reloaded from ObtenerRestriccionModificar
        ' for this form's name, and it gates ComprobarModoCambios again.
        FlagTwo = ColorHelper.ObtenerRestriccionModificar(Me.Name)

    End Sub

    ''' <summary>
    ''' Hides the change-mode frame, the barcode box and its label, then redisplays the current
    ''' product.
    ''' </summary>
    Private Sub OcultarControlesSecundarios()

        fm_boton.Visible = False
        txtCodigoBarras.Visible = False
        Label5.Visible = False

        Me.MostrarProducto()

    End Sub

    Private Sub MostrarNuevoCodigo()
        ' Adds frHijo's and Panel1's offsets to place the new-code frame.
        fr_NuevoCodigo.Top = frHijo.Top + Panel1.Top
        fr_NuevoCodigo.Left = frHijo.Left + Panel1.Left
        fr_NuevoCodigo.Visible = True

        ' Disabling frHijo and fr_botones leaves the new-code frame as the only input area until
        ' they are enabled again.
        frHijo.Enabled = False
        fr_botones.Enabled = False

        txtNuevoCodigo.Text = ""
        lblProducto.Text = txtnombre.Text
        txtNuevoCodigo.Focus()


    End Sub

    Private Sub AlPulsarNuevoCodigo(sender As Object, e As EventArgs) Handles cmdNuevoCodigo.Click
        MostrarNuevoCodigo()

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for controls attached with AddHandler.
    ''' </summary>
    Private Sub CambiarColorFocoAlterno(sender As Object, e As EventArgs)
        sender.BackColor = ColorHelper.ObtenerColor_Foco
    End Sub

End Class
