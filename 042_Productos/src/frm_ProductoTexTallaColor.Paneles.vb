' Fills a touch-screen product form for variable textile items: it loads lookup data through
' _mainForm, builds supplier and section button panels from the database, and sets up which
' controls are visible. Loading runs from the Load handler into PantallaInicial, which needs
' _database to exist before the supplier and section queries run. Each supplier or section becomes
' two ObjetoPanel buttons. One goes to a filter panel, which also gets a leading entry with no
' value, and the other to an assignment panel. Some controls and grid options depend on the
' database path and on values from IntConstants.
Imports Utilidades
Imports PanelTactil
Imports System.Data.OleDb
Imports Productos.Principal
Imports TypeAccess

Partial Public Class frm_ProductoTexTallaColor
    Inherits Form


    ''' <summary>
    ''' Clears _instance first so that field no longer points at the form being closed.
    ''' </summary>
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs)
        _instance = Nothing
        Me.Close()
    End Sub


    Private Sub frm_ProductoTexTallaColor_Load(sender As Object, e As EventArgs)
        ' The connection wrapper has to be built before PantallaInicial, because CargarProveedores
        ' and CargarSecciones query through _database.
        _database = New ConexionBD(_accessConnection)
        _licenseHelper = New Utilidades1(_database, _companyName, _currentBarcode, _databasePath, Application.StartupPath)
        PantallaInicial()


    End Sub


    Sub PantallaInicial()
        _highlightColor = _colorHelper.ObtenerColor_MarcoBoton
        Me.grid_Productos.BorderStyle = BorderStyle.None
        ' The deletion and modification info labels are moved onto the new-item label's spot, so
        ' whichever one is shown appears in the same place.
        Me.lblInfoEliminacion.Location = Me.lblInfoNuevo.Location
        Me.lblInfoModificacion.Location = Me.lblInfoNuevo.Location

        ' Migration data and initial data are loaded through _mainForm before the panels and grid
        ' are built, and this form's fields are passed in for those calls.
        Call _mainForm.CargarDatosMigracion(Me._database, Me._localSource, Me._isDirty)
        Call _mainForm.CargarDatosIniciales(_database, _selectedSize, Me._numericDigits, Me._isSearching, Me._searchText, Me._revision)

        Call CargarProveedores()
        Call CargarSecciones()

        ' The path is upper-cased before each Contains check, so the match ignores case. Because
        ' Or does not short-circuit, every marker is tested.
        If _databasePath.ToUpper.Contains("BRIDADOR") Or _databasePath.ToUpper.Contains("FEROZ") _
                Or _databasePath.ToUpper.Contains("LORREVIO") Or _databasePath.ToUpper.Contains("LANLATOR") Or _databasePath.ToUpper.Contains("LANVOVIK") Then
            ' The colon joins two statements, so the label and the combo each get their own
            ' visibility flag.
            Me.lblTemporada.Visible = IntConstants.GetInteger(31776) <> 0 _
            : Me.cbTemporada.Visible = IntConstants.GetInteger(31780) <> 0
            Call _mainForm.CargarComboTemporadas(_accessConnection, Me.cbTemporada, _autoSaveEnabled)
        End If

        Call _mainForm.CargarComboMarcas(_accessConnection, Me.cbMarca, _autoSaveEnabled)

        ' The grid gets a different set of five boolean options depending on the path. The same
        ' check also sets the title and the sizes button text.
        If _databasePath.ToUpper.Contains("BRIDADOR") Then

            Call _mainForm.cargarGridProductos(_accessConnection, Me.grid_Productos, _productBindingSource, IntConstants.GetInteger(31784) <> 0, IntConstants.GetInteger(31788) <> 0,
                               IntConstants.GetInteger(31792) <> 0, IntConstants.GetInteger(31796) <> 0,
                               IntConstants.GetInteger(31800) <> 0)

            Me.lblTitulo.Text = "TEXTIL"
            Me.btTallas.Text = "TP+C"
        Else
            Call _mainForm.cargarGridProductos(_accessConnection, Me.grid_Productos, _productBindingSource, IntConstants.GetInteger(31804) <> 0, IntConstants.GetInteger(31808) <> 0,
                               IntConstants.GetInteger(31812) <> 0, IntConstants.GetInteger(31816) <> 0,
                               IntConstants.GetInteger(31820) <> 0)
        End If

        ' Runs after the grid is filled, and is followed by the colour and size loading.
        MostrarProducto()
        LoadColors()
        LoadSizes()


        Me.btcolores.Visible = IntConstants.GetInteger(31824) <> 0
        Me.btPrecios.Visible = IntConstants.GetInteger(31828) <> 0
        Me.btTallas.Visible = IntConstants.GetInteger(31832) <> 0

        If _databasePath.ToUpper.Contains("BRIDADOR") Then
            Me.Text = "TEXTIL"
        Else
            Me.Text = "PRODUCTOS VARIABLE TEXTIL"
        End If

        ' The edit restriction is looked up by this form's Name.
        Me._isEditing = _colorHelper.ObtenerRestriccionModificar(Name)
        _mainForm.QuitarBotonesConfiguracion(_databasePath, Frame4)

    End Sub


    ''' <summary>
    ''' Builds the supplier buttons. An optional name narrows the query to rows whose name matches
    ''' it with LIKE.
    ''' </summary>
    Sub CargarProveedores(Optional nombre As String = "")

        Dim contProveedores As Integer = IntConstants.GetInteger(32112)
        Dim listaAux As List(Of Object) = New List(Of Object)
        Dim listaAux2 As List(Of Object) = New List(Of Object)

        Dim SQLproveedores As String = "SELECT * FROM proveedores "
        ' The filter is applied only when the name is longer than the threshold. Otherwise every
        ' supplier is listed, ordered by name.
        If nombre.Length > IntConstants.GetInteger(32116) Then
            ' Single quotes are doubled so the name stays inside the quoted SQL literal. No
            ' wildcards are added, so any matching pattern must come from the caller.
            SQLproveedores &= "WHERE nombre LIKE '" & nombre.Replace("'", "''") & "' "
        End If
        SQLproveedores &= "ORDER BY nombre"

        Dim drProveedores As DataTableReader = _database.ConsultaBD_DataTableReader(SQLproveedores)

        Dim colorFondo As System.Drawing.Color

        ' This first filter button carries Nothing as its value and goes only to the filter list,
        ' not to the assignment list.
        Call crearBotonProveedor(Me.objpanel_ProvF, GetColorForValue(IntConstants.GetInteger(32120)), StringTable.GetString(4187), "", Nothing)
        AddHandler Me.objpanel_ProvF.ClickBoton, AddressOf FilterBySupplier 'click
        listaAux.Add(Me.objpanel_ProvF)

        While drProveedores.Read

            Dim objProveedor As Proveedor = New Proveedor(drProveedores("cod").ToString, drProveedores("nombre").ToString, drProveedores("pais").ToString, drProveedores("telefono1").ToString, drProveedores("email").ToString)

            ' When the row has a stored background colour, it is combined with a fixed alpha.
            ' Otherwise the colour comes from the running counter.
            If drProveedores("colorFondo").ToString.Length > IntConstants.GetInteger(32124) Then
                colorFondo = System.Drawing.Color.FromArgb(IntConstants.GetInteger(32128), Color.FromArgb(drProveedores("colorFondo")))
            Else
                ' The counter is taken modulo a fixed value, so the fallback colours repeat in a
                ' cycle as more suppliers are added.
                colorFondo = GetColorForValue(contProveedores Mod IntConstants.GetInteger(32132))
            End If

            ' crearBotonProveedor replaces the field through ByRef. The AddHandler that follows
            ' therefore attaches to the new button, and the list keeps a reference to each button,
            ' not just the last one.
            Call crearBotonProveedor(Me.objpanel_ProvF, colorFondo, drProveedores("nombre"), "", objProveedor) : AddHandler Me.objpanel_ProvF.ClickBoton, AddressOf FilterBySupplier : listaAux.Add(Me.objpanel_ProvF)
            Call crearBotonProveedor(Me.objpanel_Prov, colorFondo, drProveedores("nombre"), "", objProveedor) : AddHandler Me.objpanel_Prov.ClickBoton, AddressOf SetSupplierLabel : listaAux2.Add(Me.objpanel_Prov)

            contProveedores += IntConstants.GetInteger(32136)
        End While
        ' Both panels are handed their finished lists only after the reader is exhausted.
        Me.panelProveedoresF.MostrarLista(listaAux)
        Me.panelProveedores.MostrarLista(listaAux2)


    End Sub

    ''' <summary>
    ''' Works like CargarProveedores but reads the secciones table. It wires the filter buttons to
    ''' FilterBySection and the assignment buttons to SetSectionLabel.
    ''' </summary>
    Private Sub CargarSecciones(Optional seccion As String = "")

        Dim contSecciones As Integer = IntConstants.GetInteger(32140)
        Dim listaAux As List(Of Object) = New List(Of Object)
        Dim listaAux2 As List(Of Object) = New List(Of Object)

        Dim SQLSecciones As String = "SELECT * FROM secciones "
        If seccion.Length > IntConstants.GetInteger(32144) Then
            SQLSecciones &= "WHERE nombre LIKE '" & seccion.Replace("'", "''") & "' "
        End If

        SQLSecciones &= "ORDER BY nombre"

        Dim drSecciones As DataTableReader = _database.ConsultaBD_DataTableReader(SQLSecciones)

        Dim colorFondo As System.Drawing.Color

        ' Builds the value-less leading filter entry for sections, with its text taken from
        ' StringTable.
        Call crearBotonProveedor(Me.objpanel_SeccF, GetColorForValue(IntConstants.GetInteger(32148)), StringTable.GetString(4402), "", Nothing)
        AddHandler Me.objpanel_SeccF.ClickBoton, AddressOf FilterBySection 'click
        listaAux.Add(Me.objpanel_SeccF)

        ' Recuperamos nombres.
        While drSecciones.Read

            Dim objSeccion As Seccion = New Seccion(drSecciones("cod").ToString, drSecciones("nombre").ToString, drSecciones("pais").ToString, drSecciones("telefono1").ToString, drSecciones("email").ToString)

            If drSecciones("colorFondo").ToString.Length > IntConstants.GetInteger(32152) Then
                colorFondo = System.Drawing.Color.FromArgb(IntConstants.GetInteger(32156), Color.FromArgb(drSecciones("colorFondo")))
            Else
                colorFondo = GetColorForValue(contSecciones Mod IntConstants.GetInteger(32160))
            End If

            ' Each section row yields two buttons with the same colour and the same Seccion value,
            ' one per panel.
            Call crearBotonProveedor(Me.objpanel_SeccF, colorFondo, drSecciones("nombre"), "", objSeccion) : AddHandler Me.objpanel_SeccF.ClickBoton, AddressOf FilterBySection : listaAux.Add(Me.objpanel_SeccF)
            Call crearBotonProveedor(Me.objpanel_Secc, colorFondo, drSecciones("nombre"), "", objSeccion) : AddHandler Me.objpanel_Secc.ClickBoton, AddressOf SetSectionLabel : listaAux2.Add(Me.objpanel_Secc)

            contSecciones += IntConstants.GetInteger(32164)
        End While

        Me.panelSeccionesF.MostrarLista(listaAux)
        Me.panelSecciones.MostrarLista(listaAux2)
    End Sub

    ''' <summary>
    ''' The third argument becomes the button text, and lastCode is stored as the button's Valor.
    ''' </summary>
    Private Sub crearBotonRetorno(ByRef objPanel As ObjetoPanel, colorBoton As String, colorTextoBoton As String, colorMarcoBoton As String, lastCode As Object)
        objPanel = New ObjetoPanel

        objPanel.VisibleLabel = IntConstants.GetInteger(32168) <> 0
        ' An empty colour string falls back to _highlightColor.
        If colorBoton.ToString.Length > IntConstants.GetInteger(32172) Then

            ' When the taken substring equals "&H", the string is converted as a hex literal into
            ' an ARGB value. Any other text is converted as an OLE colour.
            If colorBoton.ToString.Substring(IntConstants.GetInteger(32176), IntConstants.GetInteger(32180)) = "&H" Then
                objPanel.ColorBoton = Color.FromArgb(colorBoton)
            Else
                objPanel.ColorBoton = ColorTranslator.FromOle(colorBoton)
            End If
        Else
            objPanel.ColorBoton = _highlightColor
        End If

        objPanel.AlineacionTextoLabel = CType(IntConstants.GetInteger(32192), ContentAlignment)
        objPanel.ColorLetraLabel = lblTitulo.ForeColor
        objPanel.ColorMarcoBoton = _highlightColor

        objPanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.CenterImage
        objPanel.FuenteTextoBoton = New Font(StringTable.GetString(212), IntConstants.GetSingle(32200), FontStyle.Bold)
        objPanel.TextoBoton = colorTextoBoton
        objPanel.Anchor = AnchorStyles.Left Or AnchorStyles.Right

        objPanel.Valor = lastCode

    End Sub

    ''' <summary>
    ''' Unlike crearBotonRetorno, this takes a ready Color. The frame colour is fetched from
    ''' _colorHelper on every call rather than read from the cached _highlightColor.
    ''' </summary>
    Private Sub crearBotonProveedor(ByRef objPanel As ObjetoPanel, ByVal colorBoton As Color, colorTextoBoton As String, colorMarcoBoton As String, lastCode As Object)

        objPanel = New ObjetoPanel

        objPanel.VisibleLabel = IntConstants.GetInteger(32212) <> 0

        objPanel.ColorBoton = colorBoton

        objPanel.AlineacionTextoLabel = CType(IntConstants.GetInteger(32216), ContentAlignment)
        objPanel.ColorLetraLabel = lblTitulo.ForeColor

        objPanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.CenterImage
        ' The font family name comes from StringTable and the size from IntConstants, always in
        ' bold.
        objPanel.FuenteTextoBoton = New Font(StringTable.GetString(212), IntConstants.GetSingle(32224), FontStyle.Bold)
        objPanel.TextoBoton = colorTextoBoton
        objPanel.ColorMarcoBoton = _colorHelper.ObtenerColor_MarcoBoton
        objPanel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        objPanel.Valor = lastCode

    End Sub


End Class
