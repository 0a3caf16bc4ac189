' Sets up the stock form when it loads, answers the help button, and filters the stock grid by
' name. OnFormLoad places the panels, builds the provider panels and section buttons, then calls
' CargarDatosIniciales and CargarDatosMigracion, which read database rows into _decimalPlaces,
' AppState.FeatureEnabled, _pageIndex, _hasMigrationData and _migrationText. The same load adjusts
' grid columns and the help button by AppState.CurrentLocale. _currentMode picks the LocucionVoz1
' audio clip both at load and when help opens. The name filter keys and buttons lead to
' LoadStockGrid.
Imports PanelTactil
Imports Utilidades
Imports BotonAyuda
Imports Buscar
Imports ConfRegional
Imports Avisos
Imports Pedidos.class_Pedidos
Imports System.Data.SqlClient
Imports Listados_Principal
Imports Core

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form


#Region "CARGA"


    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Integer results assigned to Boolean properties convert implicitly: zero becomes False
        ' and any other value True. The same holds for the Visible and SuppressKeyPress
        ' assignments below.
        Me.KeyPreview = EmbeddedResourceReader.ReadInt32(12808)
        AddHandler Me.KeyDown, AddressOf OnFormKeyDown
        Me.panelSeccion.Top = EmbeddedResourceReader.ReadInt32(12812)
        Me.panelSeccion.Left = EmbeddedResourceReader.ReadInt32(12816)
        ' This must follow the two panelSeccion assignments, because Location is copied at that
        ' moment. Moved earlier, the provider panel would take the section panel's old position.
        Me.panelProveedor.Location = Me.panelSeccion.Location
        Me.frBotones.Top = EmbeddedResourceReader.ReadInt32(12820)
        Me.frBotones.Left = EmbeddedResourceReader.ReadInt32(12824)
        Me._buttonBorderColor = AppState.Colorizer.ObtenerColor_MarcoBoton
        LoadProviderPanels()
        LoadSectionButtons()

        CargarDatosIniciales()
        CargarDatosMigracion()

        AppState.ApplyPanelVisibility(Frame4)
        ' The Or operator evaluates all four Contains calls. The two columns change only when the
        ' locale contains one of the four pooled strings; otherwise they keep their designer
        ' visibility.
        If AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or AppState.CurrentLocale.Contains(StringPool.GetString(891)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Then
            Me.grid_Stock.Columns(StringPool.GetString(33489)).Visible = EmbeddedResourceReader.ReadInt32(12828)
            Me.grid_Stock.Columns(StringPool.GetString(33500)).Visible = EmbeddedResourceReader.ReadInt32(12832)
        End If
        ' This is an exact comparison, unlike the Contains tests above. OnHelpClick compares
        ' against the same pooled string.
        If AppState.CurrentLocale = StringPool.GetString(13478) Then
            cmd_Ayuda.Visible = EmbeddedResourceReader.ReadInt32(12844)
        Else
            cmd_Ayuda.Visible = EmbeddedResourceReader.ReadInt32(12848)
        End If

        ' These are seven separate If statements. If none matches _currentMode, IdAudio keeps its
        ' value. If two stored values were equal, the later line would win.
        If Me._currentMode = EmbeddedResourceReader.ReadInt32(12852) Then LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12856)
        If Me._currentMode = EmbeddedResourceReader.ReadInt32(12860) Then LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12864)
        If Me._currentMode = EmbeddedResourceReader.ReadInt32(12868) Then LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12872)
        If Me._currentMode = EmbeddedResourceReader.ReadInt32(12876) Then LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12880)
        If Me._currentMode = EmbeddedResourceReader.ReadInt32(12884) Then LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12888)
        If Me._currentMode = EmbeddedResourceReader.ReadInt32(12892) Then LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12896)
        If Me._currentMode = EmbeddedResourceReader.ReadInt32(12900) Then LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12904)
    End Sub


    ''' <summary>
    ''' SuppressKeyPress is set first. A matching key leaves that first value in place, moves focus
    ''' to txtCodigo and exits. Every other key gets the second value.
    ''' </summary>
    Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.SuppressKeyPress = EmbeddedResourceReader.ReadInt32(12908)

        Select Case e.KeyValue
            Case EmbeddedResourceReader.ReadInt32(12912)
                Me.txtCodigo.Focus()
                Exit Sub
        End Select

        e.SuppressKeyPress = EmbeddedResourceReader.ReadInt32(12916)
    End Sub

#End Region


#Region "DatosIniciales"


    ''' <summary>
    ''' Flag and text are reset first, so a query with no row, or with an unrecognised first-column
    ''' value, leaves those defaults. Only the first row is read.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        _migrationText = ""
        _hasMigrationData = EmbeddedResourceReader.ReadInt32(12920)

        Dim miReader As DataTableReader = _database.ConsultaBD_DataTableReader(StringPool.GetString(33511))

        If miReader.Read Then
            If IsDBNull(miReader.Item(StringPool.GetString(33604))) Then
                _hasMigrationData = EmbeddedResourceReader.ReadInt32(12924)
                _migrationText = ""
            Else
                ' The checks on this line and the next two are separate Ifs, and all three run.
                ' Each compares the column value as Object against a string through late binding.
                If miReader.Item(StringPool.GetString(33604)) = "" Then
                    _hasMigrationData = EmbeddedResourceReader.ReadInt32(12932)
                    _migrationText = ""
                End If

                ' For either of the two pooled codes, the text comes from a second column of the
                ' same row.
                If miReader.Item(StringPool.GetString(33604)) = StringPool.GetString(33627) Then
                    _hasMigrationData = EmbeddedResourceReader.ReadInt32(12940)
                    _migrationText = miReader.Item(StringPool.GetString(33630))
                End If

                If miReader.Item(StringPool.GetString(33604)) = StringPool.GetString(33655) Then
                    _hasMigrationData = EmbeddedResourceReader.ReadInt32(12948)
                    _migrationText = miReader.Item(StringPool.GetString(33630))
                End If

            End If
        End If
        miReader.Close()
    End Sub

    ''' <summary>
    ''' Each query reads only its first row. If no row comes back, the fields keep their previous
    ''' values.
    ''' </summary>
    Public Sub CargarDatosIniciales()
        Dim miReader As DataTableReader = _database.ConsultaBD_DataTableReader(StringPool.GetString(33658))
        If miReader.Read Then
            ' IIf evaluates both branches, which causes no error here because reading a null
            ' column returns DBNull. For example, a null decimals column stores the ReadInt32
            ' default in _decimalPlaces.
            Me._decimalPlaces = IIf(IsDBNull(miReader.Item(StringPool.GetString(7631))), EmbeddedResourceReader.ReadInt32(12952), miReader.Item(StringPool.GetString(7631)))
            AppState.FeatureEnabled = IIf(IsDBNull(miReader.Item(StringPool.GetString(33775))), CBool(EmbeddedResourceReader.ReadInt32(12956)), miReader.Item(StringPool.GetString(33775)))
        End If
        miReader.Close()

        ' The query text joins AppState.LookupTable and AppState.LookupKey between pooled
        ' fragments, so the row returned depends on their values at call time.
        miReader = _database.ConsultaBD_DataTableReader(StringPool.GetString(33824) & AppState.LookupTable & AppState.LookupKey & StringPool.GetString(24999))
        If miReader.Read Then
            Me._pageIndex = IIf(IsDBNull(miReader.Item(StringPool.GetString(33935))), EmbeddedResourceReader.ReadInt32(12960), miReader.Item(StringPool.GetString(33935)))
        End If
        miReader.Close()
    End Sub

#End Region


#Region "Salir"


    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()


    End Sub


#End Region

#Region "Ayuda"


    ''' <summary>
    ''' texto stays empty when no branch matches, and AbrirAyuda is still called with it. In the
    ''' first locale, text and audio are set only for the three listed modes.
    ''' </summary>
    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click
        Dim texto As String = ""
        If AppState.CurrentLocale = StringPool.GetString(13478) Then
            If Me._currentMode = EmbeddedResourceReader.ReadInt32(12972) Or Me._currentMode = EmbeddedResourceReader.ReadInt32(12976) Or Me._currentMode = EmbeddedResourceReader.ReadInt32(12980) Then
                texto = StringPool.GetString(13501)

                If Me._currentMode = EmbeddedResourceReader.ReadInt32(12984) Then
                    LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12988)
                ElseIf Me._currentMode = EmbeddedResourceReader.ReadInt32(12992) Then
                    LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(12996)
                Else
                    LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(13000)
                End If
            End If

        ElseIf Me._currentMode = EmbeddedResourceReader.ReadInt32(13004) Or Me._currentMode = EmbeddedResourceReader.ReadInt32(13008) Then
            texto = StringPool.GetString(33952)

            If Me._currentMode = EmbeddedResourceReader.ReadInt32(13012) Then
                LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(13016)
            Else
                LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(13020)
            End If
        ElseIf Me._currentMode = EmbeddedResourceReader.ReadInt32(13024) Then
            texto = StringPool.GetString(34039)
            LocucionVoz1.IdAudio = EmbeddedResourceReader.ReadInt32(13028)
        End If

        ' The help path is built as StartupPath, then a pooled prefix, then lblTitulo.Text
        ' lowercased with one pooled substring removed, then a pooled suffix. Replace takes its
        ' start, count and compare method from stored values.
        AppState.Resizer.AbrirAyuda(texto, Application.StartupPath & StringPool.GetString(13675) & LCase(Replace(lblTitulo.Text, StringPool.GetString(10433), "", EmbeddedResourceReader.ReadInt32(13032), EmbeddedResourceReader.ReadInt32(13036), CType(EmbeddedResourceReader.ReadInt32(13040), CompareMethod))) & StringPool.GetString(13692))

    End Sub

#End Region

#Region "FiltroNombre"
    ''' <summary>
    ''' This only empties the box; the grid keeps its current rows until the next search.
    ''' </summary>
    Private Sub ClearNameText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLimpiarNombre.Click
        Me.txtnombre.Text = ""
    End Sub

    ''' <summary>
    ''' e.Handled is never set, so the typed character still reaches the text box after the search
    ''' or clear runs.
    ''' </summary>
    Private Sub txtnombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnombre.KeyPress
        Select Case e.KeyChar
            Case Convert.ToChar(EmbeddedResourceReader.ReadInt32(13044))
                Call SearchByName(sender, New EventArgs)
            Case Convert.ToChar(EmbeddedResourceReader.ReadInt32(13048))
                Call ClearNameText(sender, New EventArgs)
        End Select
    End Sub


    Private Sub SearchByName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscarNombre.Click
        ' The text is passed unchanged, so an empty box still triggers a grid load with an empty
        ' filter.
        LoadStockGrid(StringPool.GetString(4399), txtnombre.Text)
    End Sub

#End Region

End Class
