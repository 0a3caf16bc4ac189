' Backs a cash-box options form. Five public properties only read and write private fields, and
' event handlers drive exit, help, the configuration panel and load. Loading builds a new database
' connection and utilities object before the initial screen is drawn, so the exit handler's
' AppGlobals.Database calls depend on load having run. Exit either leaves the configuration panel,
' or logs up to three incidents that compare form fields with global settings and then closes the
' form.
Imports Utilidades
Imports App

Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    Public Property esBoleta As Boolean
        Get
            Return _initialized
        End Get
        Set(value As Boolean)
            _initialized = value
        End Set
    End Property

    Public Property Accion As String
        Get
            Return _action
        End Get
        Set(value As String)
            _action = value
        End Set
    End Property

    ''' <summary>
    ''' Any Long is stored in _maxCashAmount as is; there is no range check, so zero and negative
    ''' values are accepted.
    ''' </summary>
    Public Property VentaModificar As Long
        Get
            Return _maxCashAmount
        End Get
        Set(value As Long)
            _maxCashAmount = value
        End Set
    End Property

    Public Property PresupuestoAbrir As Long
        Get
            Return _minCashAmount
        End Get
        Set(value As Long)
            _minCashAmount = value
        End Set
    End Property

    Public Property ClienteMostrar As Long
        Get
            Return _clientToShow
        End Get
        Set(value As Long)
            _clientToShow = value
        End Set
    End Property

    ''' <summary>
    ''' Works as a two-level back button: while the configuration frame is showing it only swaps
    ''' panels, otherwise it finishes the form.
    ''' </summary>
    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Salir.Click
        If frConfigCaja.Visible Then
            ' Each panel is visible when its stored integer is nonzero, and this branch never
            ' closes the form.
            frConfigCaja.Visible = EmbeddedData.ReadInt32(33048) <> 0
            Panel2.Visible = EmbeddedData.ReadInt32(33052) <> 0
        Else
            Dim cadTexto As String
            Dim fecha As Date
            ' The field-equals-global test becomes 1 or 0 and is compared with a stored integer,
            ' so the incident is written only when that outcome equals it.
            If If(_cashSessionCode = AppGlobals.MaxDiscountPercent, 1, 0) = EmbeddedData.ReadInt32(33056) Then
                ' The message suffix starts as the global value plus a fixed text, and is replaced
                ' by another text when the value equals a stored integer.
                cadTexto = CStr(AppGlobals.MaxDiscountPercent) & StringTable.GetString(54042)
                If AppGlobals.MaxDiscountPercent = EmbeddedData.ReadInt32(33060) Then
                    cadTexto = StringTable.GetString(54053)
                End If
                ' The time is formatted with a string-table pattern and joined with cadTexto to
                ' form the incident description.
                fecha = DateTime.Now
                AppGlobals.Database.GenerarIncidencia(StringTable.GetString(54064), "", "", "", _
                                    CStr(EmbeddedData.ReadInt32(33064)), CLng(_currentEmployee.Code), _
                                    StringTable.GetString(54097) & fecha.ToString(StringTable.GetString(27377)) & _
                                    StringTable.GetString(54194) & cadTexto)
            End If
            ' Follows the same check-and-log pattern with the quote incident code and
            ' WarningThreshold, under its own message prefix.
            If If(_incidentCodeQuote = AppGlobals.WarningThreshold, 1, 0) = EmbeddedData.ReadInt32(33068) Then
                cadTexto = CStr(AppGlobals.WarningThreshold) & StringTable.GetString(54042)
                If AppGlobals.WarningThreshold = EmbeddedData.ReadInt32(33072) Then
                    cadTexto = StringTable.GetString(54053)
                End If
                fecha = DateTime.Now
                AppGlobals.Database.GenerarIncidencia(StringTable.GetString(54064), "", "", "", _
                                    CStr(EmbeddedData.ReadInt32(33076)), CLng(_currentEmployee.Code), _
                                    StringTable.GetString(54201) & fecha.ToString(StringTable.GetString(27377)) & _
                                    StringTable.GetString(54194) & cadTexto)
            End If
            ' Follows the same pattern again with the cash box number and ReorderLevel.
            If If(_cashBoxNumber = AppGlobals.ReorderLevel, 1, 0) = EmbeddedData.ReadInt32(33080) Then
                cadTexto = CStr(AppGlobals.ReorderLevel) & StringTable.GetString(54042)
                If AppGlobals.ReorderLevel = EmbeddedData.ReadInt32(33084) Then
                    cadTexto = StringTable.GetString(54053)
                End If
                fecha = DateTime.Now
                AppGlobals.Database.GenerarIncidencia(StringTable.GetString(54064), "", "", "", _
                                    CStr(EmbeddedData.ReadInt32(33088)), CLng(_currentEmployee.Code), _
                                    StringTable.GetString(54306) & fecha.ToString(StringTable.GetString(27377)) & _
                                    StringTable.GetString(54194) & cadTexto)
            End If
            ' The dialog result is cast from a stored integer, so callers see whatever value it
            ' holds.
            DialogResult = CType(EmbeddedData.ReadInt32(33092), DialogResult)
            Me.Close()
        End If 'Si es cerrar la configuración o la pantalla
    End Sub

    Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim cadAyuda As String = ""
        ' A stored flag picks text or binary comparison, and a matching language code selects a
        ' different help argument; otherwise an empty string is passed.
        If StrComp(AppGlobals.LanguageCode, StringTable.GetString(54415), _
                   If(EmbeddedData.ReadInt32(33096) <> 0, CompareMethod.Text, CompareMethod.Binary)) = EmbeddedData.ReadInt32(33100) Then
            cadAyuda = StringTable.GetString(54438)
        End If
        ' The path is the startup path, a folder text, the lowercased title with one text removed,
        ' and a suffix. Replace's start, count and compare mode come from stored integers.
        AppGlobals.FormResizer.AbrirAyuda(cadAyuda, Application.StartupPath & StringTable.GetString(16447) & _
                                          LCase(Replace(lblTitulo.Text, StringTable.GetString(5511), "", _
                                                        EmbeddedData.ReadInt32(33104), EmbeddedData.ReadInt32(33108), _
                                                        CType(EmbeddedData.ReadInt32(33112), CompareMethod))) & _
                                          StringTable.GetString(16464))
    End Sub

    Private Sub ToggleConfigPanel(ByVal sender As Object, ByVal e As EventArgs) Handles cmdConfigCaja.Click
        ' The frame takes the panel's position so it appears in its place; cmd_Salir undoes this.
        frConfigCaja.Location = Panel2.Location
        Panel2.Visible = False
        frConfigCaja.Visible = True
        'Permite configurar la caja
    End Sub

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each load replaces AppGlobals.Database with a new connection, and the utilities object
        ' is built on it, so this order matters.
        AppGlobals.Database = New ConexionBD(AppGlobals.Connection)
        _utilities = New Utilidades.Utilidades1(AppGlobals.Database, AppGlobals.BusinessName, AppGlobals.BusinessCode, _
                                               AppGlobals.LanguageCode, Application.StartupPath)
        GroupBox1.ForeColor = _colorer.Obtenercolorletra
        PantallaInicial()
    End Sub
End Class
