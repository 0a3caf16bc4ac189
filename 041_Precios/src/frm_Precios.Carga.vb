' Sets up the price-change form and handles its buttons. On load it creates the database wrapper,
' reads the saved settings, fills the supplier picker and starts in products mode. The products,
' services and tax buttons then switch `_priceMode`, the button colours and the audio cue. Each
' supplier row becomes a touch panel carrying an `AppParameters` value, and clicking a panel
' copies that value into `lblProv`. The accept button checks the licence type and then, after two
' confirmations, calls `Ejecutar_aumento` in products or services mode.
Partial Public Class frm_Precios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: `_database` must exist before `PantallaInicial`, because each loader it
    ''' calls queries through it. `ShowProductsPanel` is called directly so the form opens in
    ''' products mode with all suppliers selected.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        _database = New Utilidades.ConexionBD(_dbConnection)
        PantallaInicial()
        ShowProductsPanel(cmdProductos, e)
        ' The condition is true only when the user is not the supervisor and `_selectedSupplier`
        ' matches none of the six listed values. In that case `Frame4` and the services button are
        ' hidden. Because the test uses `And`, every comparison is evaluated.
        If IDUsuario <> Ajustes.GetDescripcion(Constantes.IdUsuarioSupervisor) _
       And _selectedSupplier <> "FS2006" _
       And _selectedSupplier <> "FS2010" _
       And _selectedSupplier <> "MAFS2014" _
       And _selectedSupplier <> "FS2014" _
       And _selectedSupplier <> "Liber4t" _
       And _selectedSupplier <> "Liber_luz" Then
            Frame4.Visible = False
            cmdServicios.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Migration data is loaded first, then the settings, then the supplier panels.
    ''' </summary>
    Public Sub PantallaInicial()
        CargarDatosMigracion()
        CargarDatosIniciales()
        LoadSupplierPanels()
    End Sub

    Public Sub CargarDatosIniciales()
        Dim drLectura As DataTableReader
        drLectura = _database.ConsultaBD_DataTableReader(ACCESO_FTP)
        If drLectura.Read Then
            ' A NULL first column falls back to NUM_PUERTO_FTP. With no row, _ftpPort keeps
            ' its previous value.
            _ftpPort = CInt(IIf(IsDBNull(drLectura.Item(0)), NUM_PUERTO_FTP, drLectura.Item(0)))
        End If

        ' With no configuration row, both fields keep their previous values. A NULL
        ' folders-per-column value falls back to `StrCarpetasEnLista`.
        drLectura = _database.ConsultaBD_DataTableReader(CONFIGURACION)
        If drLectura.Read Then
            _workdayEnabled = CBool(drLectura.Item(CONFIGURACION_JORNADA_LABORAL))
            _foldersPerColumn = CStr(IIf(IsDBNull(drLectura.Item(CONFIGURACION_CARPETAS_POR_COLUMNA)), StrCarpetasEnLista, drLectura.Item(CONFIGURACION_CARPETAS_POR_COLUMNA)))
        End If

        ' `_originText` is placed in a SQL literal with each single quote doubled, so `O'Brien`
        ' becomes `O''Brien`. Only the first row is read, and with no row `_recordId` keeps its
        ' previous value.
        drLectura = _database.ConsultaBD_DataTableReader("Select ValorModuloExtra from MAT_Extras_String_cpl Where IdModulo = " & ID_MODULO_PRECIOS & " and nombrecampo = '" & Replace(_originText, "'", "''") & "'")
        If drLectura.Read Then
            _recordId = CLng(drLectura.Item("valorModuloExtra"))
        End If
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        Dim cadena As String = ""

        ' This is the same condition as in the load handler. When it is true the help topic is
        ' set; otherwise an empty topic is passed.
        If IDUsuario <> Ajustes.GetDescripcion(Constantes.IdUsuarioSupervisor) _
       And _selectedSupplier <> "FS2006" _
       And _selectedSupplier <> "FS2010" _
       And _selectedSupplier <> "MAFS2014" _
       And _selectedSupplier <> "FS2014" _
       And _selectedSupplier <> "Liber4t" _
       And _selectedSupplier <> "Liber_luz" Then
            cadena = "Política_de_precios"
        End If
        ' The help file name comes from the title with `"MODIFICACIÓN DE "` removed and then
        ' lowercased, so `"MODIFICACIÓN DE PRECIOS"` opens `Ayuda\precios.doc`. The removal runs
        ' before `LCase` and is case-sensitive.
        _resizer.AbrirAyuda(cadena, Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, "MODIFICACIÓN DE ", "")) & ".doc")
    End Sub

    Private Sub OpenRegionalConfig(sender As Object, e As EventArgs) Handles Bandera.Click
        Dim frmActualizacion As New ConfRegional.frm_Principal(_dbConnection, _licenseKey, _defaultLanguage, _resizer, _expirationInfo)
        frmActualizacion.Show()
    End Sub

    ''' <summary>
    ''' `sender` is late-bound, so this relies on Option Strict being off. The focus colour set here
    ''' is replaced by the text-box colour in the `LostFocus` handler below.
    ''' </summary>
    Private Sub ApplyFocusColor2(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtCoste.GotFocus, txtMargen.GotFocus, txtPrecio.GotFocus
        sender.BackColor = _colorizer.ObtenerColor_Foco()
    End Sub

    Private Sub ApplyTextBoxColor2(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtCoste.LostFocus, txtMargen.LostFocus, txtPrecio.LostFocus
        sender.BackColor = _colorizer.ObtenercolorTextBox()
    End Sub

    Private Sub HandleNoOp1(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtCoste.TextChanged, txtMargen.TextChanged, txtPrecio.TextChanged

    End Sub

    Private Sub HandleNoOp2(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub HandleNoOp3(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Hides the tax, supplier, cost and `Panel3` groups, highlights its own button and resets the
    ''' supplier filter to all suppliers.
    ''' </summary>
    Private Sub ShowProductsPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProductos.Click
        group_frImpuestos.Visible = False
        Group_frProveedores.Visible = False
        frCoste.Visible = False
        Panel3.Visible = False
        _priceMode = "Productos"
        cmdServicios.BackColor = _colorizer.ObtenercolorFondoBoton
        cmdImpuesto.BackColor = _colorizer.ObtenercolorFondoBoton
        cmdProductos.BackColor = _colorizer.ObtenercolorZoom4
        lblSeleccion.Text = cmdProductos.Text
        optTodosProv.Checked = True
        optXProv.Checked = False
        LocucionVoz1.IdAudio = "Precios_productos"
    End Sub

    ''' <summary>
    ''' Unlike the products handler, this leaves the supplier options alone, so an earlier supplier
    ''' choice carries over into services mode.
    ''' </summary>
    Private Sub ShowServicesPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdServicios.Click
        group_frImpuestos.Visible = False
        Group_frProveedores.Visible = False
        frCoste.Visible = False
        Panel3.Visible = False
        _priceMode = "Servicios"
        cmdServicios.BackColor = _colorizer.ObtenercolorZoom4
        cmdImpuesto.BackColor = _colorizer.ObtenercolorFondoBoton
        cmdProductos.BackColor = _colorizer.ObtenercolorFondoBoton
        lblSeleccion.Text = cmdServicios.Text
        LocucionVoz1.IdAudio = "Precios_servicios"
    End Sub

    ''' <summary>
    ''' The tax group is moved onto `Group_Panel1`'s position and its grid is reloaded on each
    ''' click. `_priceMode` is not changed, so the accept button still acts on the previous mode.
    ''' </summary>
    Private Sub ShowTaxPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdImpuesto.Click
        group_frImpuestos.Location = Group_Panel1.Location
        Group_frProveedores.Visible = False
        LoadTaxGrid()
        group_frImpuestos.Visible = True
        cmdServicios.BackColor = _colorizer.ObtenercolorFondoBoton
        cmdImpuesto.BackColor = _colorizer.ObtenercolorZoom4
        cmdProductos.BackColor = _colorizer.ObtenercolorFondoBoton
        lblSeleccion.Text = cmdImpuesto.Text
        LocucionVoz1.IdAudio = "Precios_impuestos"
    End Sub

    ''' <summary>
    ''' Only hides the label; `lblProv`'s `Tag` and `Text` keep the last chosen supplier.
    ''' </summary>
    Private Sub UpdateProvLabelVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTodosProv.CheckedChanged
        If optTodosProv.Checked = True Then
            lblProv.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The supplier picker is overlaid on `Group_Panel1`'s position and stays open until a panel or
    ''' `Button1` is clicked.
    ''' </summary>
    Private Sub ShowSupplierGroup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optXProv.CheckedChanged
        If optXProv.Checked = True Then
            Group_frProveedores.Top = Group_Panel1.Top
            Group_frProveedores.Left = Group_Panel1.Left

            Group_frProveedores.Visible = True
        End If
    End Sub

    Private Sub LoadSupplierPanels()
        Dim Fila As Integer = 0
        Dim listaCamposTituloAdicionales As New List(Of Object)
        Dim drLectura As DataTableReader
        ' Rows are ordered by `CodigoProv`, and `Fila` counts them, so the fallback colours below
        ' cycle in that order.
        drLectura = _database.ConsultaBD_DataTableReader("SELECT * FROM PRO_Proveedores_Cpl Order By CodigoProv")
        Do While drLectura.Read
            objpanel_Prov = New PanelTactil.ObjetoPanel
            objpanel_Prov.VisibleLabel = True
            Dim ValorCampoAdicional As Integer
            ' A `NombreGrupo` longer than `Num_letras` characters is parsed as an integer ARGB
            ' value and given alpha 60. Otherwise the colour cycles by row. For example, if
            ' `Num_Grupos` were 4, row 5 gives index 1 and takes `fr_Zoom3`'s colour.
            If drLectura.Item("NombreGrupo").ToString.Length > Num_letras Then
                objpanel_Prov.ColorBoton = Color.FromArgb(60, Color.FromArgb(CInt(drLectura.Item("NombreGrupo"))))
            Else
                ValorCampoAdicional = Fila Mod Num_Grupos
                objpanel_Prov.ColorBoton = GetZoomColor(ValorCampoAdicional)
            End If
            objpanel_Prov.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Prov.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objpanel_Prov.FuenteTextoBoton = New Font("Calibri", 17.0!, FontStyle.Regular)
            objpanel_Prov.TextoBoton = CStr(drLectura.Item("Nombre"))
            objpanel_Prov.Anchor = AnchorStyles.None

            ' Every column is copied as text into the panel's value, and that value is later read
            ' back by `SupplierPanelClick`.
            Dim datosLista As New AppParameters(drLectura.Item("Codigo").ToString, drLectura.Item("Nombre").ToString,
               drLectura.Item("codigoProv").ToString, drLectura.Item("NombreGrupo").ToString,
              drLectura.Item("Baja").ToString)

            objpanel_Prov.Valor = datosLista
            ' The `objpanel_Prov` field is reassigned for each row, so after the loop it refers to
            ' the last panel. Each panel gets its own click subscription here.
            AddHandler objpanel_Prov.ClickBoton, AddressOf SupplierPanelClick
            listaCamposTituloAdicionales.Add(objpanel_Prov)

            Fila += 1
        Loop
        ' The whole list is handed to the picker once, after all rows have been read.
        panelProveedores.MostrarLista(listaCamposTituloAdicionales)
    End Sub

    ''' <summary>
    ''' Only indices 0 to 3 are mapped. Any other index returns the default `Color`, which is
    ''' `Color.Empty`.
    ''' </summary>
    Private Function GetZoomColor(ByVal indice As Object) As Color
        Dim colorGrupo As Color
        Select Case indice
            Case 0
                colorGrupo = fr_Zoom4.BackColor
            Case 1
                colorGrupo = fr_Zoom3.BackColor
            Case 2
                colorGrupo = fr_Zoom2.BackColor
            Case 3
                colorGrupo = fr_Zoom1.BackColor
        End Select
        Return colorGrupo
    End Function

    ''' <summary>
    ''' A panel without a value clears the selection; otherwise the supplier code goes into `Tag`
    ''' and the name into `Text`. The picker is hidden in both cases.
    ''' </summary>
    Private Sub SupplierPanelClick(ByVal sender As Object, ByVal objpanel_Prov As PanelTactil.ObjetoPanel) Handles objpanel_Prov.ClickBoton
        Dim panelP As New PanelTactil.ObjetoPanel
        panelP = objpanel_Prov
        If panelP.Valor Is Nothing Then
            lblProv.Tag = ""
            lblProv.Text = ""
        Else
            Dim datosLista As AppParameters = panelP.Valor
            lblProv.Tag = datosLista.Codigo
            lblProv.Text = datosLista.Nombre
            lblProv.Visible = True
        End If
        Group_frProveedores.Visible = False
    End Sub

    ''' <summary>
    ''' Clears the chosen supplier and checks all suppliers. When that check actually changes,
    ''' `UpdateProvLabelVisibility` hides the label.
    ''' </summary>
    Private Sub ClearSupplierSelection(sender As Object, e As EventArgs) Handles Button1.Click
        Group_frProveedores.Visible = False
        lblProv.Tag = ""
        lblProv.Text = ""
        optTodosProv.Checked = True
    End Sub

    Private Sub CheckLicense(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim tipoY As New Utilidades.Utilidades1(_database, _licenseKey, _defaultLanguage, _selectedSupplier, Application.StartupPath)
        ' An expired licence shows the notice modally, clears the instance and closes the form
        ' whatever the dialog returns.
        If tipoY.ObtenerTipoLic() = Constantes.TipoLicFF Then
            Dim frmAviso As New Avisos.frmModCaducado(_dbConnection, _licenseKey, _defaultLanguage, _resizer, _expirationInfo)
            Dim resultadoDialog As DialogResult = frmAviso.ShowDialog()
            _activeInstance = Nothing
            Me.Close()
        Else
            ' Both modes ask the same two questions and run the same `Ejecutar_aumento`. Any other
            ' `_priceMode` value does nothing after the licence check.
            If _priceMode = "Productos" Then
                If MsgBox(PREGUNTA_AUMENTAR_PVP_PRODUCTOS, vbQuestion + vbYesNo, PRECIOS_CABECERA_SI_NO) = MsgBoxResult.Yes Then
                    If MsgBox(ADVERTENCIA_AUMENTAR_PVP, vbExclamation + vbOKCancel, PRECIOS_CABECERA_SI_NO) = MsgBoxResult.OK Then
                        Ejecutar_aumento()
                    End If
                End If
            ElseIf _priceMode = "Servicios" Then
                If MsgBox(PREGUNTA_AUMENTAR_PVP_PRODUCTOS, vbQuestion + vbYesNo, PRECIOS_CABECERA_SI_NO) = MsgBoxResult.Yes Then
                    If MsgBox(ADVERTENCIA_AUMENTAR_PVP, vbExclamation + vbOKCancel, PRECIOS_CABECERA_SI_NO) = MsgBoxResult.OK Then
                        Ejecutar_aumento()
                    End If
                End If
            End If
        End If
    End Sub
End Class
