' Sets up the cash-register payment form when it loads and handles the payment-method choice and
' the amount boxes. The Load handler sets layout, the boleta ("B") or factura ("F") document type
' and the visible buttons from AppGlobals and from whether the current sale is already closed.
' Outside the credited-sale path it then picks payment code 1 through SeleccionFPago.
' SeleccionFPago stores the code in lblNomFPago.Tag and decides whether the finish button shows or
' which box gets focus. The Enter-key path and FinalizeExactPayment call SeleccionFPago before
' calling the finish click handler directly, so the method is set before the sale is finished.
#Region "Imports"

Imports System.Data.SqlClient
Imports Utilidades.PublicClass
Imports Utilidades.Cadenas
Imports Utilidades.FuncionesTextBox

Imports FacturacionElectronicaPV.FuncionesModificacionFacturas
Imports FacturacionElectronicaPV
Imports Ticket
Imports App

#End Region

Partial Public Class frmCobrar_Estetica
    Inherits Form

#Region "Declaraciones"

#Region "Enumeraciones"
    ' Códigos de Tb_Forma_Pago que el cobro trata aparte (los de SeleccionFPago).
    Private Enum FormaPagoTipo
        ''' <summary>
        ''' Value 3 matches the literal code that SeleccionFPago checks to show the mixed card/cash
        ''' panel.
        ''' </summary>
        btnPagoMixtoV = 3
    End Enum
    Private Enum BotonOpcionesVentaTipo
        btnPagaraVisaVenta = 2
    End Enum
#End Region

#End Region

#Region "Subs y Funciones"

#Region "Inicialización"
    ''' <summary>
    ''' Step order matters here, because later blocks read AppGlobals.DocumentType and txtTotal.Text
    ''' after earlier blocks may have changed them.
    ''' </summary>
    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' _isLoading is True only while Load runs; it is set back to False at the end of this
        ' handler.
        _isLoading = True
        LoadPaymentOptions()
        Label9.BackColor = Me.Panel1.BackColor

        lblNomFPago.Text = ""
        ' A CreditedSaleNumber above 1 takes the credit path: the exit button is hidden and
        ' frAbonoInfo takes Label2's place. With ShowWarnings, the boleta/factura choice is locked
        ' to the current DocumentType.
        If AppGlobals.CreditedSaleNumber > 1 Then
            Me.cmdSalirCobrar.Visible = False
            Me.frAbonoInfo.Location = Me.Label2.Location
            Me.frAbonoInfo.Visible = True
            If AppGlobals.ShowWarnings Then
                If AppGlobals.DocumentType = "B" Then
                    Me.optBoleta.Checked = True
                    Me.frBoletaFactura.Enabled = False
                    AppGlobals.DocumentType = "B"
                Else
                    Me.optFactura.Checked = True
                    Me.frBoletaFactura.Enabled = False
                    AppGlobals.DocumentType = "F"
                End If
            End If
        Else
            ' A deposit customer counts only when IsEnabled is set and Amount is above zero; a
            ' Nothing customer leaves the form unchanged.
            If _directDeposit Then
                If _cachedCustomer Is Nothing Then

                Else
                    'Se debe comprobar primero si es modo estética
                    If _cachedCustomer.IsEnabled And _cachedCustomer.Amount > 0 Then
                        ' The panel is placed just below the horizontal separator and just right
                        ' of the vertical one, by adding each separator's height or width to its
                        ' position.
                        frInfoDinDep.Top = Me.fr_SeparacionH1.Top + Me.fr_SeparacionH1.Height
                        frInfoDinDep.Left = Me.fr_SeparacionV.Left + Me.fr_SeparacionV.Width
                        txtDinDep.Text = FormatNumber(_cachedCustomer.Amount, AppGlobals.DecimalPlaces, TriState.True, TriState.False, TriState.True)
                        lblNomclienteDindep.Text = _cachedCustomer.Title & " " & _cachedCustomer.Description
                        frInfoDinDep.Visible = True
                        ' The deposit amount fixes the payment, so the cash amount box is locked
                        ' against edits.
                        Me.txtEntrega.ReadOnly = True
                    End If
                End If
            Else
                Me.cmdDeuda.Visible = True
            End If
            ' Code 1 goes to SeleccionFPago's general branch, so the finish button shows only if
            ' txtEntrega already covers the total; otherwise txtEntrega gets focus.
            SeleccionFPago(1, AppGlobals.GetFieldByKey(AppGlobals.Database, 1))
            If AppGlobals.TicketBaiActive Then
                Me.cmdBonoDenda.Top = Me.frBoletaFactura.Top
                Me.cmdBonoDenda.Left = Me.cmdPagoTarjetaRegalo.Left
                Me.cmdBonoDenda.Visible = True
            End If
        End If

        chkImprimirTicket.Checked = AppGlobals.PrintTicket
        chk_Cajetin.Checked = AppGlobals.OpenCashDrawer
        Me.tmrFormasPago.Enabled = True

        Me.frBoletaFactura.Visible = AppGlobals.UseExtendedReports
        If AppGlobals.ShowWarnings Then Me.optBoleta.Text = "TICKET FACTURACION"


        Dim i As Long = 0
        ' The boleta check runs first, so a sale closed as boleta never reaches the general
        ' closed-sale test; either result locks the selector.
        If AppGlobals.CurrentSale.VentaYaCerradaEsBoleta(AppGlobals.Database, AppGlobals.CurrentSaleNumber) Then
            Me.optBoleta.Checked = True
            Me.frBoletaFactura.Enabled = False
            AppGlobals.DocumentType = "B"
        ElseIf AppGlobals.CurrentSale.VentaYaCerrada(AppGlobals.Database, AppGlobals.CurrentSaleNumber, i, False) Then
            Me.optFactura.Checked = True
            Me.frBoletaFactura.Enabled = False
            AppGlobals.DocumentType = "F"
        Else
            ' The default document type applies only to a sale that is neither closed nor
            ' credited, and only with extended reports. With BoletaByDefault off, optFactura is
            ' checked but DocumentType is not set here.
            If AppGlobals.CreditedSaleNumber = 1 Then
                If AppGlobals.UseExtendedReports = True Then
                    If AppGlobals.BoletaByDefault Then
                        AppGlobals.DocumentType = "B"
                        chkImprimirTicket.Text = "Ticket" 'solo es el texto del check
                        If AppGlobals.ShowWarnings = True Then
                            chkImprimirTicket.Text = "Ticket Norm."
                        End If
                        Me.optBoleta.Checked = True
                    Else
                        Me.optFactura.Checked = True
                    End If
                End If
            End If
        End If
        If AppGlobals.CreditedSaleNumber > 1 Then
            Me.frObservacionesVenta.Visible = False
        End If
        CargarDatosCorreo()
        lblDisponibles.BackColor = Color.Transparent

        ' The cmbRepDom combo is filled and shown only when AutoBackup is on.
        If AppGlobals.AutoBackup = True Then
            Call CargarCombo()
            Me.cmbRepDom.Visible = True
        End If

        Dim FacturaCerrada As Boolean
        ' Read after the branches above, which may have changed DocumentType.
        Dim esBoleta As Boolean = AppGlobals.DocumentType = "B"

        If AppGlobals.CreditedSaleNumber = 1 Then
            FacturaCerrada = AppGlobals.CurrentSale.VentaYaCerrada(AppGlobals.Database, AppGlobals.CurrentSaleNumber, i, esBoleta)
            ' FacturaCerrada stays False unless CreditedSaleNumber = 1, so the electronic-invoice block
            ' below runs only in that case. _canDeferPayment is left unchanged otherwise.
            _canDeferPayment = FacturaCerrada
        End If


        ' FacturaCerrada can only be True when CreditedSaleNumber is 1, so this electronic-invoice
        ' block needs both a closed sale and AutoUpdate.
        If FacturaCerrada And AppGlobals.AutoUpdate Then
            Dim oFacturacionElectronica As New ConexionNet(AppGlobals.Database._conexion)
            Dim lFacRabas, dblNumVentaFE, lNumVentaFE, dblFacRabas, NumVentaPOS As Double
            NumVentaPOS = 0
            lFacRabas = ObtenerDatosFactura(oFacturacionElectronica, i, NumVentaPOS, lFacRabas, esBoleta)
            lNumVentaFE = 0
            dblNumVentaFE = 0

            dblFacRabas = ObtenerDatosFacturaTemp(oFacturacionElectronica, AppGlobals.CurrentSaleNumber, lNumVentaFE, dblFacRabas, dblNumVentaFE)

            ' The block runs when the stored and temporary amounts match or when the POS sale
            ' number equals the one read from the temporary data.
            If lFacRabas = dblFacRabas Or NumVentaPOS = lNumVentaFE Then
                Dim ImporteDeLaFecuraRabaCoDC As Double
                ' The total shown is the temporary amount minus the stored one. For example, 30 −
                ' 50 gives −20, and equal amounts give 0.
                ImporteDeLaFecuraRabaCoDC = dblFacRabas - lFacRabas
                Me.txtTotal.Text = FormatNumber(ImporteDeLaFecuraRabaCoDC, AppGlobals.DecimalPlaces, TriState.True, TriState.False, TriState.True)
                ' A negative difference means there is no cash to collect, so the amount, change
                ' and label controls are hidden.
                If ImporteDeLaFecuraRabaCoDC < 0 Then
                    Me.Label2.Visible = False
                    Me.txtEntrega.Visible = False
                    Me.Label7.Visible = False
                    Me.txtCambio.Visible = False
                    Me.Label3.Visible = False

                    Me.txtTotal.Focus()
                End If
                cmdTerminarVenta.Visible = True
            End If
        End If

        If AppGlobals.VeriFactuActive Then
            Me.Label21.Text = "Inserte Vale"
        End If

        ' The two voucher buttons are shown together when either check reports a voucher or
        ' gift-card payment.
        _isGiftCardSale = ComprobarPagoVale()
        _isDepositSale = ComprobarPagoRegalo()
        If _isGiftCardSale Or _isDepositSale Then
            Me.cmdapliVale.Visible = True
            Me.cmdPagoTarjetaRegalo.Visible = True
        End If


        If AppGlobals.VeriFactuActive = True Or AppGlobals.TicketBaiActive = True Then
            ' Under VeriFactu or TicketBAI, a negative total shows the credit panel in the same
            ' place used by the credited-sale path.
            If CDbl(txtTotal.Text) < 0 Then
                Me.frAbonoInfo.Location = Me.Label2.Location
                Me.frAbonoInfo.Visible = True
            End If
        End If

        _isLoading = False

    End Sub

    ''' <summary>
    ''' Focus is set in Shown and not in Load, because a WinForms control that is not yet visible
    ''' does not take focus.
    ''' </summary>
    Private Sub HandleFormShown(sender As Object, e As EventArgs) Handles Me.Shown
        If frInfoDinDep.Visible Then
            txtEntrega.Focus()
        End If
    End Sub

#End Region

#Region "Formas de pago y efectivo"

    ''' <summary>
    ''' The code arrives as a String and is compared to numbers, so VB converts it; the label's Tag
    ''' keeps the code as given.
    ''' </summary>
    Public Sub SeleccionFPago(codigo As String, nombre As String)

        lblNomFPago.Tag = codigo

        ' Only the text after the first slash is kept; for example "A/B" becomes "B", and a name
        ' with no slash is unchanged.
        If InStr(nombre, "/") > 0 Then nombre = Mid(nombre, InStr(nombre, "/") + 1)


        lblNomFPago.Text = nombre
        ' For the mixed payment the cash amount is reset to zero and focus moves to the card box,
        ' so both parts are entered in the mixed panel.
        If codigo = 3 Then
            Me.frPagoMixto.Top = Me.Label2.Top
            Me.frPagoMixto.Visible = True
            Me.txtEntrega.Text = FormatNumber(0, AppGlobals.DecimalPlaces, TriState.True, TriState.False, TriState.True)

            txtMixtoTarjeta.Focus()

        ElseIf codigo = 2 Then
            ' Code 2 takes the whole total as paid, so the finish button can show at once.
            Me.txtEntrega.Text = Me.txtTotal.Text
            Me.cmdTerminarVenta.Visible = True 'intento aquí lo de cobrar cuando solo se necesita rellenar el pago con tarjeta
        Else
            If Me.txtEntrega.Text.Length > 0 Then
                ' For example, with a total of 20, an amount of 25 shows the finish button, while
                ' 15 sends focus back to the amount box.
                If CDbl(Me.txtEntrega.Text) >= CDbl(Me.txtTotal.Text) Then
                    Me.cmdTerminarVenta.Visible = True
                Else
                    txtEntrega.Focus()
                End If
            Else
                txtEntrega.Focus()
            End If
        End If

        ' The stored name is the label text after the slash was stripped.
        _paymentMethodName = lblNomFPago.Text

    End Sub
    '_____________________________________________________________________________________________________________________

    Private Sub SelectEntregaText(sender As Object, e As EventArgs) Handles txtEntrega.Click
        txtEntrega.SelectAll()
    End Sub

    Private Sub SelectMixtoEfectivoText(sender As Object, e As EventArgs) Handles txtMixtoEfectivo.Click
        txtMixtoEfectivo.SelectAll()
    End Sub

    Private Sub SelectMixtoTarjetaText(sender As Object, e As EventArgs) Handles txtMixtoTarjeta.Click
        txtMixtoTarjeta.SelectAll()
    End Sub

    Private Sub HandleTextBoxGotFocus(sender As Object, e As EventArgs) Handles txtEntrega.GotFocus, txtMixtoEfectivo.GotFocus, txtMixtoTarjeta.GotFocus, txtObsVenta.GotFocus
        ' The box that last got focus is remembered in _amountTextBox and highlighted, and its
        ' text is selected so typing replaces it.
        _amountTextBox = CType(sender, TextBox)
        _amountTextBox.BackColor = _colorizer.ObtenerColor_Foco
        _amountTextBox.SelectAll()
    End Sub

    Private Sub HandleEntregaKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntrega.KeyPress, txtMixtoEfectivo.KeyPress, txtMixtoTarjeta.KeyPress
        ' Enter acts only when the text length equals _longitudCodigosTEXT. Any other key goes
        ' through textoNumerico, which filters the characters allowed for AppGlobals.DecimalPlaces.
        If (CBool(sender.TextLength = _longitudCodigosTEXT) And (e.KeyChar = Convert.ToChar(Keys.Return))) Then
            ' A visible finish button takes priority. Otherwise an amount of 0 or an empty box
            ' pays exactly, and an amount above the total is taken as cash. An amount equal to or
            ' below the total does nothing. Only txtEntrega is read, even when Enter comes from a
            ' mixed box.
            If Me.cmdTerminarVenta.Visible Then
                cmdTerminarVenta_Click(cmdTerminarVenta, EventArgs.Empty)
            ElseIf (Me.txtEntrega.Text <> "") Then
                If (CDbl(Me.txtEntrega.Text) = 0) Then
                    FinalizeExactPayment()
                ElseIf (CDbl(Me.txtEntrega.Text) > CDbl(Me.txtTotal.Text)) Then
                    SeleccionFPago(1, "Efectivo")
                    cmdTerminarVenta_Click(cmdTerminarVenta, EventArgs.Empty)
                End If
            Else
                FinalizeExactPayment()
            End If
        Else
            ' When the whole text is selected, it is cleared first so the typed character replaces
            ' it rather than being filtered against the old value.
            If sender.SelectionLength = Len(sender.Text) Then sender.Text = ""
            Dim comprobar As New Utilidades.Comprobaciones
            e.KeyChar = comprobar.textoNumerico(e.KeyChar, sender, AppGlobals.DecimalPlaces)
        End If

    End Sub

    ''' <summary>
    ''' Pone la entrega igual al total, elige Efectivo como forma de pago y termina la venta.
    ''' </summary>
    Private Sub FinalizeExactPayment()
        ' The total is copied first, so SeleccionFPago(1, ...) finds the amount not below the
        ' total and shows the finish button. The click handler is then called directly.
        txtEntrega.Text = txtTotal.Text

        SeleccionFPago(1, "Efectivo")
        cmdTerminarVenta_Click(cmdTerminarVenta, EventArgs.Empty)

    End Sub
    '_____________________________________________________________________________________________________________________
    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs) Handles txtEntrega.LostFocus, txtMixtoEfectivo.LostFocus, txtMixtoTarjeta.LostFocus, txtObsVenta.LostFocus
        ' The normal colour is restored for the same four boxes that the GotFocus handler
        ' highlights.
        sender.BackColor = _colorizer.ObtenercolorTextBox

    End Sub

    '_____________________________________________________________________________________________________________________

#End Region

#End Region

End Class
