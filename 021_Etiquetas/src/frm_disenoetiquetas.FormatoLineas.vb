' Handles the label-design form's per-line formatting: each on/off control shows or hides one
' label line, and each checkbox sets a line's bold or centred style. It also records the chosen
' printer, checks the licence when the form is shown, opens related module windows and saves the
' design. The handlers share the form fields _currentMode, _lineasActivadas and _altoLineas. The
' save button is only revealed while _currentMode equals the translated design mode, so
' ModoCambios should run before edits are expected to show it. Saving persists the design, then
' clears the shared _instance and closes the form.
Imports Utilidades.Utilidades1


Partial Public Class frm_disenoetiquetas
    Inherits System.Windows.Forms.Form

    Private Sub ShowPrinterSelection(ByVal sender As Object, ByVal e As Object)
        ' The event argument is expected to be a PanelTactil.ObjetoPanel whose Valor holds a
        ' PrinterOption; another argument type fails at the assignment or cast.
        Dim _objetoPanel As New PanelTactil.ObjetoPanel
        _objetoPanel = e
        Dim _Impresora As PrinterOption = _objetoPanel.Valor

        lb_impresora.Text = Idiomas.Traducir._sts + _Impresora.impresora
        ' The chosen name is kept in _printerName, apart from the label text, which carries a
        ' translated prefix.
        _printerName = _Impresora.impresora

        ' The size, margins, save and test controls stay hidden until a printer has been picked.
        Group_tamano.Visible = True
        Group_margenes.Visible = True
        cmdGuardarDiseño.Visible = True
        bt_probar.Visible = True

    End Sub

    ''' <summary>
    ''' Switches to design mode only when no mode is set yet, so an existing mode is kept. The
    ''' visibility and formatting handlers compare _currentMode with this same translated value
    ''' before they reveal the save button.
    ''' </summary>
    Public Sub ModoCambios()

        If _currentMode = "" Then
            _currentMode = Idiomas.Traducir._diseno
        End If

    End Sub

    ''' <summary>
    ''' Ids 0 to 3 all return the colorizer's child colour; any other id leaves r at its default
    ''' Color value, which is what gets returned.
    ''' </summary>
    Private Function GetChildColor(id As Object) As Color
        Dim r As Color
        Select Case id
            Case 0
                r = _colorizer.ObtenercolorHijo
            Case 1
                r = _colorizer.ObtenercolorHijo
            Case 2
                r = _colorizer.ObtenercolorHijo
            Case 3
                r = _colorizer.ObtenercolorHijo
            Case Else

        End Select
        Return r
    End Function

    Private Sub OnPlaceholderClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnPlaceholderChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub CheckLicenseType(sender As Object, e As EventArgs)
        ' A "PERSONAL" licence opens the modal expired-module dialog. Any other type asks
        ' Recuperar.Clientes for a record over the open connection.
        Dim m_tipoLic As String = _licenseManager.ObtenerTipoLic
        If m_tipoLic = "PERSONAL" Then
            Dim ThrownForm As New Avisos.frmModCaducado(_connection, _diskName, _paperSize, _resizer, _language)
            Dim r As DialogResult = ThrownForm.ShowDialog
        Else
            Dim respuesta As String
            Dim rc As Recuperar.Clientes = New Recuperar.Clientes

            respuesta = rc.Recuperar(_connection)
            ' "NADA" is handled as "no record". Any other reply is split on ';' and needs at least
            ' two fields, or the index (1) fails.
            If respuesta = "NADA" Then
            Else
                Dim datos1 As String = Split(respuesta, ";")(0)
                Dim datos2 As String = Split(respuesta, ";")(1)

            End If


        End If
    End Sub

    ''' <summary>
    ''' Runs on the form's Shown event, so the check happens after the form first appears. If the
    ''' licence is invalid, the modal notice blocks until it is dismissed, and then the form closes.
    ''' </summary>
    Private Sub OnLicenseExpired(sender As Object, e As EventArgs) Handles Me.Shown

        If Not IsLicenseValid() Then
            Dim ThrownForm As New Avisos.frmModCaducado(_connection, _diskName, _paperSize, _resizer, _language)
            Dim r As DialogResult = ThrownForm.ShowDialog

            ' Clearing _instance before Close means the shared reference no longer points at this
            ' closed form.
            _instance = Nothing

            Me.Close()

        End If


    End Sub

    ''' <summary>
    ''' Type 4 always counts as expired and type 3 never expires. Any other type is checked by
    ''' ComprobarFechas. The string is compared with numbers through VB's implicit conversion, so
    ''' for example "3" returns True without a date check.
    ''' </summary>
    Private Function IsLicenseValid() As Boolean
        Dim m_tipolic As String = _licenseManager.ObtenerTipoLic
        Dim ret_val As Boolean = True 'false esta caducado
        If m_tipolic = 4 Then
            ret_val = False
        ElseIf m_tipolic = 3 Then
        Else
            ret_val = _licenseManager.ComprobarFechas(m_tipolic)

        End If

        Return ret_val
    End Function

    Private Sub OpenSmsMain(sender As Object, e As EventArgs)
        ' The SMS window is shown modeless through its Instance factory, with -1 and an empty
        ' string as its last two arguments. The windows opened below use ShowDialog and block
        ' until closed.
        Dim ThrownForm As SMS.frmPrincipal = SMS.frmPrincipal.Instance(_connection, _diskName, _paperSize,
                                                      _resizer, _language, -1, "")
        ThrownForm.Show()
    End Sub

    Private Sub OpenTechnicalSheet(sender As Object, e As EventArgs)
        ' Passes the current _recordCount and _labelId so the technical sheet opens on the same
        ' record.
        Dim form As FichaTecnica.frmPrincipal = FichaTecnica.frmPrincipal.Instance(_connection, _diskName, _paperSize, _resizer, _language, _recordCount, _labelId)
        Dim r As DialogResult = form.ShowDialog
    End Sub

    Private Sub OpenClinicalHistory(sender As Object, e As EventArgs)
        Dim ThrownForm As HistorialClinico.frmPrincipal = HistorialClinico.frmPrincipal.Instance(_connection, _diskName, _paperSize, _resizer, _language, _recordCount)
        Dim r As DialogResult = ThrownForm.ShowDialog
    End Sub

    Private Sub DispatchMenuAction()
        Select Case _articleType
            Case StringPool.EncodedStrings.ReadEncodedString(24425)

            Case StringPool.EncodedStrings.ReadEncodedString(24446)

            Case StringPool.EncodedStrings.ReadEncodedString(24473)

            Case StringPool.EncodedStrings.ReadEncodedString(24490)

            Case StringPool.EncodedStrings.ReadEncodedString(24497)

            Case StringPool.EncodedStrings.ReadEncodedString(24520)

            Case StringPool.EncodedStrings.ReadEncodedString(24537)

            Case StringPool.EncodedStrings.ReadEncodedString(24558)

            Case StringPool.EncodedStrings.ReadEncodedString(24565)

            Case StringPool.EncodedStrings.ReadEncodedString(24590)

            Case StringPool.EncodedStrings.ReadEncodedString(12044)

            Case StringPool.EncodedStrings.ReadEncodedString(12065)

        End Select
    End Sub

    ''' <summary>
    ''' Returns the Descripcion field of the first matching Cuentas row, or "" when no row has
    ''' ID_Cuenta equal to ncuenta. The reader is disposed by the Using block on every path.
    ''' </summary>
    Private Function LoadAccountDescription(ncuenta As Long) As String
        Dim m_ret_val As String = ""

        Dim o_cuentas As String = "SELECT * FROM Cuentas WHERE ID_Cuenta = " & ncuenta & ""
        Using id_cuentas As OleDb.OleDbDataReader = _database.ConsultaBD(o_cuentas)

        If id_cuentas.Read Then
            m_ret_val = id_cuentas(Campos.Descripcion)
        End If
        End Using

        Return m_ret_val

    End Function

    Private Sub UpdateNameLineVisibility() Handles bt_on_nombre.CambiaValor
        ' Turning a line on shows its textbox, adds 1 to _lineasActivadas and adds the textbox
        ' height to _altoLineas. It also reveals the printer group and panel, so a printer can
        ' only be picked once at least one line is active. Turning it off only hides the textbox.
        If bt_on_nombre.Valor = True Then
            txtLinea_nombre.Visible = True
            _lineasActivadas = _lineasActivadas + 1
            _altoLineas = _altoLineas + txtLinea_nombre.Height


            Group_impresora.Visible = True
            panel_impresoras.Visible = True

        Else
            txtLinea_nombre.Visible = False
        End If

        ' The save button appears only in design mode, so a change made in any other mode does not
        ' offer to save.
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub UpdateSizeLineVisibility() Handles bt_on_talla.CambiaValor
        If bt_on_talla.Valor = True Then
            txtLinea_talla.Visible = True
            _lineasActivadas = _lineasActivadas + 1
            ' The size and colour lines share one height step. Whichever is switched on first adds
            ' the height; the second adds nothing while the first is visible. For example,
            ' enabling size and then colour raises _altoLineas by one line height, not two.
            If txtLinea_color.Visible = True Then

            Else
                _altoLineas = _altoLineas + txtLinea_talla.Height
            End If

            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_talla.Visible = False
        End If

        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If


    End Sub

    Private Sub UpdateColorLineVisibility() Handles bt_on_color.CambiaValor

        If bt_on_color.Valor = True Then
            txtLinea_color.Visible = True
            _lineasActivadas = _lineasActivadas + 1
            ' Same shared height rule as the size line: the height is added only if the size line
            ' is not already visible.
            If txtLinea_talla.Visible = True Then

            Else
                _altoLineas = _altoLineas + txtLinea_talla.Height
            End If

            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_color.Visible = False
        End If

        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub UpdateBarcodeLineVisibility() Handles bt_on_codigobarras.CambiaValor
        ' Unlike the name line, the barcode line increases the active-line count but adds no
        ' height to _altoLineas.
        If bt_on_codigobarras.Valor = True Then
            txtCodBarras.Visible = True
            _lineasActivadas = _lineasActivadas + 1


            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtCodBarras.Visible = False
        End If

        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub UpdatePvpLineVisibility() Handles bt_on_pvp.CambiaValor

        ' The price line also counts as active without adding to _altoLineas.
        If bt_on_pvp.Valor = True Then
            txtLinea_pvp.Visible = True
            _lineasActivadas = _lineasActivadas + 1


            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_pvp.Visible = False
        End If

        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If


    End Sub

    Private Sub ToggleNameBold(sender As Object, e As EventArgs) Handles check_nombre_neg.CheckedChanged
        If check_nombre_neg.Checked = True Then
            ' New Font(prototype, style) keeps the family and size but replaces the whole style,
            ' so any other style on the font, such as italic, is dropped on either branch.
            txtLinea_nombre.Font = New Font(txtLinea_nombre.Font, System.Drawing.FontStyle.Bold)
        Else
            txtLinea_nombre.Font = New Font(txtLinea_nombre.Font, System.Drawing.FontStyle.Regular)
        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    Private Sub AlignNameText(sender As Object, e As EventArgs) Handles check_nombre_cen.CheckedChanged
        ' Centring is a simple toggle: unchecked always returns to left alignment, never to right
        ' alignment.
        If check_nombre_cen.Checked = True Then
            txtLinea_nombre.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_nombre.TextAlign = HorizontalAlignment.Left
        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    Private Sub ToggleSizeBold(sender As Object, e As EventArgs) Handles check_talla_neg.CheckedChanged
        ' Same font rebuild as the name line: family and size kept, style set to exactly Bold or
        ' Regular.
        If check_talla_neg.Checked = True Then
            txtLinea_talla.Font = New Font(txtLinea_talla.Font, System.Drawing.FontStyle.Bold)
        Else

            txtLinea_talla.Font = New Font(txtLinea_talla.Font, System.Drawing.FontStyle.Regular)

        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub ToggleColorBold(sender As Object, e As EventArgs) Handles check_color_neg.CheckedChanged
        ' Same font rebuild as the name line: family and size kept, style set to exactly Bold or
        ' Regular.
        If check_color_neg.Checked = True Then
            txtLinea_color.Font = New Font(txtLinea_color.Font, System.Drawing.FontStyle.Bold)
        Else
            txtLinea_color.Font = New Font(txtLinea_color.Font, System.Drawing.FontStyle.Regular)

        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub TogglePvpBold(sender As Object, e As EventArgs) Handles check_pvp_neg.CheckedChanged
        ' Same font rebuild as the name line: family and size kept, style set to exactly Bold or
        ' Regular.
        If check_pvp_neg.Checked = True Then
            txtLinea_pvp.Font = New Font(txtLinea_pvp.Font, System.Drawing.FontStyle.Bold)
        Else
            txtLinea_pvp.Font = New Font(txtLinea_pvp.Font, System.Drawing.FontStyle.Regular)

        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub ToggleBarcodeBold(sender As Object, e As EventArgs) Handles check_codigo_neg.CheckedChanged
        ' Same font rebuild as the name line: family and size kept, style set to exactly Bold or
        ' Regular.
        If check_codigo_neg.Checked = True Then
            txtCodBarras.Font = New Font(txtCodBarras.Font, System.Drawing.FontStyle.Bold)
        Else
            txtCodBarras.Font = New Font(txtCodBarras.Font, System.Drawing.FontStyle.Regular)

        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    Private Sub AlignSizeText(sender As Object, e As EventArgs) Handles check_talla_cen.CheckedChanged
        ' Same toggle as the name line, between Center and Left.
        If check_talla_cen.Checked = True Then
            txtLinea_talla.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_talla.TextAlign = HorizontalAlignment.Left
        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    Private Sub AlignColorText(sender As Object, e As EventArgs) Handles check_color_cen.CheckedChanged
        ' Same toggle as the name line, between Center and Left.
        If check_color_cen.Checked = True Then
            txtLinea_color.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_color.TextAlign = HorizontalAlignment.Left
        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    Private Sub AlignPvpText(sender As Object, e As EventArgs) Handles check_pvp_cen.CheckedChanged
        ' Same toggle as the name line, between Center and Left.
        If check_pvp_cen.Checked = True Then
            txtLinea_pvp.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_pvp.TextAlign = HorizontalAlignment.Left
        End If
        If Me._currentMode = Idiomas.Traducir._diseno Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    Public Sub situacion_text()

    End Sub

    Private Sub AlignBarcodeText(sender As Object, e As EventArgs) Handles check_codigo_cen.CheckedChanged
        ' Same toggle as the name line, between Center and Left, but this handler does not touch
        ' the save button.
        If check_codigo_cen.Checked = True Then
            txtCodBarras.TextAlign = HorizontalAlignment.Center
        Else
            txtCodBarras.TextAlign = HorizontalAlignment.Left
        End If


    End Sub

    Private Sub OnSaveClicked(sender As Object, e As EventArgs) Handles cmdGuardarDiseño.Click
        ' DialogResult is OK before SaveLabelDesign runs, so a caller waiting on ShowDialog sees
        ' OK.
        Me.DialogResult = DialogResult.OK
        SaveLabelDesign()
        cmd_modificar.Visible = True
        ' The shared instance and the label-name field are cleared after saving, so a later
        ' opening of the form starts with no name.
        _instance = Nothing
        Me.DialogResult = DialogResult.OK
        Me.txt_nombreetiqueta.Text = ""
        Me.Close()
    End Sub

End Class
