' Sets up the bono-sale form from the database and drives how its inputs behave.
' CargarDatosIniciales reads the decimal precision, the edit mode, the print and cajetin settings
' for this instance, the last customer for this terminal and the tax-included flag. The text-box
' handlers then recompute txtPrecio in one of two ways: _baseAmount times the session count, or
' _importeDeuda minus a percentage discount, always formatted with _decimalDigits.
' LoadPaymentMethods builds one touch-panel button per payment method, and each button carries a
' BonoOption and is routed to cargarFormaPago.
Imports Utilidades
Imports App

Partial Public Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    'MIEMBROS PRIVADOS



    ''' <summary>
    ''' donde se cargan los datos necesarios para el funcionamiento de este formulario
    ''' </summary>
    Public Sub CargarDatosIniciales()

        ' The same reader is reused for four queries, and only the first row of each is read.
        Dim dtr As DataTableReader

        'informamos de _modoEdicion y _decimalDigits
        dtr = _database.ConsultaBD_DataTableReader(cDecimalesImporte)
        ' When no row comes back, _modoEdicion and _decimalDigits keep whatever values they
        ' already had.
        If dtr.Read Then
            ' Edit mode is True only when the column equals clng1, and any other value gives
            ' False.
            _modoEdicion = IIf(dtr(cModoEdicion) = clng1, True, False)
            ' A null precision falls back to clng0 decimal digits.
            _decimalDigits = IIf(IsDBNull(dtr(cNumerico)), clng0, dtr(cNumerico))
        End If

        ' The query text wraps the instance name and _demo in _vComillas, so this setting is
        ' looked up for that instance and demo combination.
        dtr = _database.ConsultaBD_DataTableReader(cConfImprimirBono & _vComillas & _nombreInstancia & _demo & _vComillas & cyyPuntoComa)
        If dtr.Read Then
            ' A null value checks the box, so printing defaults to on; a non-null value checks it
            ' only when it equals cValorSi, and with no row the box is left unchanged.
            If IsDBNull(dtr(cValorConf)) Then
                chkImprimir.Checked = True
            Else
                chkImprimir.Checked = IIf(dtr(cValorConf) = cValorSi, True, False)
            End If
        End If

        ' Follows the same rules as the print setting: null means checked, cValorSi means checked,
        ' and with no row the box is unchanged.
        dtr = _database.ConsultaBD_DataTableReader(cConfCajetinBono & _vComillas & _nombreInstancia & _demo & _vComillas & cyyPuntoComa)
        If dtr.Read Then
            If IsDBNull(dtr(cValorConf)) Then
                chkCajetin.Checked = True
            Else
                chkCajetin.Checked = IIf(dtr(cValorConf) = cValorSi, True, False)
            End If
        End If

        ' This lookup is keyed by terminal name, not instance, and it preselects that customer's
        ' id and uses their name as the sale description.
        dtr = _database.ConsultaBD_DataTableReader(cUltimoClienteBono & _vComillas & _nombreTerminal & _vComillas & cyyPuntoComa)
        If dtr.Read Then
            _idCliente = dtr(cIdCliente)
            _descripcionVenta = dtr(cNombre)
        End If

        ' The flag is cached here, and OnSessionsTextChanged reads it again on every
        ' recalculation.
        _taxIncluded = _sale.ObtenerImpuestoIncluido(_database)

    End Sub


    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click

        Dim strFormularioAyuda As String = ""

        ' The help identifier is cFormBonos only while cFormVenderBono is active, and otherwise it
        ' stays an empty string.
        If _formularioActivo = cFormVenderBono Then strFormularioAyuda = cFormBonos

        ' The help path comes from the title lowercased with spaces removed, so a title "Vender
        ' Bono" becomes "venderbono" between cAyuda and cHtml.
        FormLayout.AbrirAyuda(strFormularioAyuda, _
                                        Application.StartupPath & cAyuda & LCase(Replace(lblTitulo.Text, " ", "")) & cHtml)

    End Sub


    Private Sub OpenRegionalConfig(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bandera.Click

        ' Each click creates and shows a new non-modal regional-configuration window.
        Dim MostrarConf As New ConfRegional.frm_Principal(_instanciaPrincipalAplicacion _
                                                          , _nombreInstancia _
                                                          , _demo _
                                                          , FormLayout _
                                                          , _gestor)
        MostrarConf.Show()


    End Sub


    Private Sub OnTextBoxEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                        txtNumSesiones.GotFocus, _
                                                                        txtDesc.GotFocus, _
                                                                        txtPrecio.GotFocus, _
                                                                        txtEntrega.GotFocus, _
                                                                        txtMixtoEfectivo.GotFocus, _
                                                                        txtMixtoTarjeta.GotFocus

        ' This shared focus handler stores the focused box in _txtBusqueda, highlights it and
        ' selects its text; the two mixto boxes are handled here but not in OnTextBoxLeave.
        _txtBusqueda = sender
        _txtBusqueda.BackColor = _colorScheme.ObtenerColor_Foco
        _txtBusqueda.SelectAll()

        ' Boxes are matched by control Name against constants, and frBonoDeuda is highlighted and
        ' tmrResalto started only while txtPrecio is read-only.
        If _txtBusqueda.Name = cNumSesBono Or _txtBusqueda.Name = cEntrega Then
            If txtPrecio.ReadOnly Then
                Me.frBonoDeuda.BackColor = _colorScheme.ObtenerColor_Resalto
                tmrResalto.Enabled = True
            End If
        End If
    End Sub

    Private Sub OnTextBoxLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.LostFocus, _
                                                                         txtNumSesiones.LostFocus, _
                                                                         txtPrecio.LostFocus, _
                                                                         txtEntrega.LostFocus

        Dim fuenteTxt As TextBox = sender

        ' Every leave restores the normal colour and enables tmrResalto, whether or not a
        ' highlight was set on entry.
        fuenteTxt.BackColor = _colorScheme.ObtenercolorTextBox
        tmrResalto.Enabled = True

    End Sub

    Private Sub OnNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows. _
                                   Forms.KeyPressEventArgs) Handles txtNumSesiones.KeyPress

        Dim objComprobaciones As New Comprobaciones()
        ' The character returned by textoSoloNumeros replaces the typed one, which is how
        ' keystrokes are filtered.
        e.KeyChar = objComprobaciones.textoSoloNumeros(e.KeyChar)

    End Sub

    ''' <summary>
    ''' metodo para calcular los precios en un bono (usado)
    ''' </summary>
    Private Sub OnSessionsTextChanged(sender As System.Object, e As System.EventArgs) Handles txtNumSesiones.TextChanged

        Dim _precioOriginal As Double
        _precioOriginal = clng0


        ' The price is recalculated only while _imprimirTicket is True, and otherwise editing the
        ' session count leaves it untouched.
        If _imprimirTicket = True Then


            If txtNumSesiones.Text.Length > clng0 Then


                _taxIncluded = _sale.ObtenerImpuestoIncluido(_database)

                ' Val reads leading digits ("3x" gives 3), and CInt rounds the result.
                Dim SesionesBono As Integer = CInt(Val(txtNumSesiones.Text))

                ' With _baseAmount 12.5 and 4 sessions the total is 50, shown as "50.00" when
                ' _decimalDigits is 2; Text and Tag receive the same string.
                txtPrecio.Text = FormatNumber((_baseAmount * SesionesBono), _decimalDigits, TriState.True, TriState.True)
                txtPrecio.Tag = FormatNumber((_baseAmount * SesionesBono), _decimalDigits, TriState.True, TriState.True)

            Else
                ' An empty session box resets the price to zero.
                txtPrecio.Text = FormatNumber(clng0, _decimalDigits, TriState.True, TriState.True)
                txtPrecio.Tag = FormatNumber(clng0, _decimalDigits, TriState.True, TriState.True)
            End If


        End If
    End Sub

    Private Sub OnDescriptionKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress

        Dim objComprobaciones As New Comprobaciones()
        ' Keystrokes are filtered the same way, except that the text box itself is also passed to
        ' the check.
        e.KeyChar = objComprobaciones.textoNumerico(e.KeyChar, txtDesc)

    End Sub


    Private Sub OnDescriptionTextChanged(sender As System.Object, e As System.EventArgs) Handles txtDesc.TextChanged

        Dim cantDesc As Double
        Dim sesionesBono As Integer


        ' Recalculation happens only while _cargandoDatos is True and txtPrecio already has text.
        If _cargandoDatos = True Then

            If txtPrecio.Text.Length > clng0 Then

                If txtDesc.Text.Length > clng0 Then

                    sesionesBono = CInt(Val(txtNumSesiones.Text))
                    ' Double.TryParse uses the current culture and leaves zero on text it cannot
                    ' parse, unlike the Val call used for the session count.
                    Double.TryParse(txtDesc.Text, cantDesc)

                    ' The Tag holds the discount amount and the price holds the remainder, so
                    ' before rounding the two add up to _importeDeuda.
                    txtDesc.Tag = FormatNumber(_importeDeuda * (cantDesc / cPorcentaje), _decimalDigits, TriState.True, TriState.True)
                    _bonoCanjeado = True
                    txtPrecio.Text = FormatNumber(_importeDeuda - (_importeDeuda) * (cantDesc / cPorcentaje), _decimalDigits, TriState.True, TriState.True)
                    _bonoCanjeado = True

                Else
                    sesionesBono = CInt(Val(txtNumSesiones.Text))

                    ' An empty discount stores zero in the Tag and restores the full _importeDeuda
                    ' as the price.
                    txtDesc.Tag = clng0
                    txtPrecio.Text = FormatNumber(_importeDeuda, _decimalDigits, TriState.True, TriState.True)

                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds one panel button per row of cBonoTodosTiposDePago, in query order, and shows them all
    ''' together.
    ''' </summary>
    Private Sub LoadPaymentMethods()

        Dim lista As New List(Of Object)
        Dim Posicion As Integer
        Dim si As Integer
        Dim tablaCodComando As String

        Posicion = clng0

        tablaCodComando = cBonoTodosTiposDePago
        Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(tablaCodComando)

        si = clng0
        Do While dtr.Read
            objFPago = New PanelTactil.ObjetoPanel
            objFPago.VisibleLabel = True
            ' A non-empty stored colour is used for the button, and otherwise the scheme's default
            ' button background applies.
            If dtr.Item(cNombreColorLetra).ToString.Length > clng0 Then
                ' The stored colour keeps its RGB, but its alpha is replaced by 255 (opaque).
                objFPago.ColorBoton = Color.FromArgb(255, Color.FromArgb(dtr.Item(cNombreColorLetra)))
            Else
                si = Posicion Mod 2
                objFPago.ColorBoton = _colorScheme.ObtenercolorFondoBoton
            End If

            objFPago.AlineacionTextoLabel = ContentAlignment.MiddleLeft
            objFPago.ColorLetraLabel = lblTitulo.ForeColor
            objFPago.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            objFPago.FuenteTextoBoton = New Font(cLetra, _vFuente11, FontStyle.Bold)
            objFPago.TextoBoton = dtr.Item(cNombreFormaPago)
            objFPago.Anchor = AnchorStyles.Right

            ' The row's change, name, image, charge-type and id fields are passed as strings and
            ' kept in Valor, so the clicked button carries its payment data to cargarFormaPago.
            Dim claseBotonesEspeciales = New BonoOption(dtr.Item(cCambio).ToString _
                                                           , dtr.Item(cNombreFormaPago).ToString _
                                                           , dtr.Item(cImagenFormaPago).ToString _
                                                           , dtr.Item(cTipoCobro).ToString _
                                                           , dtr.Item(cIdFormaPago).ToString _
                                                           , False)
            objFPago.Valor = claseBotonesEspeciales
            AddHandler objFPago.ClickBoton, AddressOf cargarFormaPago

            lista.Add(objFPago)
            Posicion += clng1

        Loop

        ' The list is handed over once after the loop, so a query with no rows shows an empty
        ' panel.
        panelFormasPago.MostrarLista(lista)

    End Sub

    ''' <summary>
    ''' Maps 1 to 4 onto the zoom frames in reverse order, so 1 gives fr_Zoom4 and 4 gives fr_Zoom1;
    ''' any other value reaches the end without a Return and yields the default Color value.
    ''' </summary>
    Private Function GetZoomButtonColor(ByVal _objColor As Object) As Color

        Select Case _objColor

            Case CInt(clng1)

                Return fr_Zoom4.BackColor

            Case CInt(clng2)

                Return fr_Zoom3.BackColor

            Case CInt(clng3)

                Return fr_Zoom2.BackColor

            Case CInt(clng4)

                Return fr_Zoom1.BackColor

            Case Else

        End Select


    End Function

End Class
