' Works out the change owed on the payment form from the amount tendered, and applies a customer's
' deposit balance against the sale total. UpdateChangeDisplay compares the tendered amount with
' txtTotal. It then either shows the finish button, starts tmrFormasPago for deposit payments, or
' offers the debt option. The deposit confirm handler either finishes and closes the sale or
' shrinks txtTotal to the unpaid remainder. Later change calculations therefore work against that
' remainder. The checkbox handlers store options in AppGlobals and the database, and ticking the
' invoice box sets _cachedCustomer, which the deposit handler also reads.
Imports App

Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tendered comes from the mixed split when that panel is visible, otherwise from txtEntrega.
    ''' For example, 20 cash plus 15 card against a total of 30 shows a change of 5 formatted to
    ''' AppGlobals.DecimalPlaces.
    ''' </summary>
    Private Sub UpdateChangeDisplay()
        Dim ImporEntrega As Double = 0
        If frPagoMixto.Visible Then
            ' Both mixed fields must hold text, so if either is empty the tendered amount stays 0
            ' and no change is shown.
            If txtMixtoTarjeta.Text.Length > 0 And txtMixtoEfectivo.Text.Length > 0 Then
                ImporEntrega = CDbl(txtMixtoEfectivo.Text) + CDbl(txtMixtoTarjeta.Text)
            End If
        Else
            If txtEntrega.Text.Length > 0 Then ImporEntrega = txtEntrega.Text
        End If

        Dim Diferencia As Double
        Diferencia = txtTotal.Text

        ' Paying exactly the total counts as fully paid, with a change of zero.
        If ImporEntrega >= Diferencia Then
            txtCambio.Text = FormatNumber(ImporEntrega - Diferencia, AppGlobals.DecimalPlaces)
            cmdDeuda.Visible = False
            ' A deposit payment starts the timer instead of showing the finish button.
            If lblNomFPago.Tag = FormasPago.DineroDeposito Then
                tmrFormasPago.Enabled = True
            Else
                cmdTerminarVenta.Visible = True
            End If
        Else
            txtCambio.Text = FormatNumber(0, AppGlobals.DecimalPlaces)
            ' The debt button is only changed while a customer is set. When _customerId is 0, its
            ' visibility is left as it was.
            If _customerId > 0 Then
                ' The mode text is compared case-insensitively, and deferral must also be allowed
                ' for this sale.
                If AppGlobals.ModeText.ToLower = "deuda" And _canDeferPayment Then
                    cmdDeuda.Visible = True
                Else
                    cmdDeuda.Visible = False
                End If
            End If
        End If
    End Sub

    Private Sub cmdCancelarDinDep_Click(sender As Object, e As EventArgs) Handles cmdCancelarDinDep.Click
        ' Cancelling the deposit panel lets the tendered amount be typed again.
        frInfoDinDep.Visible = False
        txtEntrega.ReadOnly = False
    End Sub

    Private Sub OnConfirmPayment(sender As Object, e As EventArgs) Handles cmdAceptarDinDep.Click
        ' The flag stays set even when the deposit only partly covers the total.
        _depositConfirmed = True

        ' With a deposit of 50 against a total of 40, the sale is paid in full at 40 and the form
        ' closes with OK. With a deposit of 30, _amountPaid becomes 30 and the total shown becomes
        ' 10.
        If _cachedCustomer.Amount >= CDbl(txtTotal.Text) Then
            _amountPaid = txtTotal.Text
            txtEntrega.Text = txtTotal.Text
            ' The payment form is marked as deposit before FinalizarVenta runs.
            lblNomFPago.Tag = FormasPago.DineroDeposito
            FinalizarVenta()
            DialogResult = DialogResult.OK
            Close()
        Else
            _amountPaid = _cachedCustomer.Amount
            Dim Resto As Double
            Resto = txtTotal.Text - _cachedCustomer.Amount
            txtTotal.Text = FormatNumber(Resto, AppGlobals.DecimalPlaces)
            frInfoDinDep.Visible = False
            txtEntrega.ReadOnly = False
        End If
    End Sub

    'del desplegable
    Private Sub chkImprimirTicket_CheckedChanged(sender As Object, e As EventArgs) Handles chkImprimirTicket.CheckedChanged
        ' The option is stored as the string "1" or "0" in the opciones2 column named by business
        ' name plus code, in row 8011, and the global flag changes at once.
        Dim CobrarActivoInactivo As String = IIf(chkImprimirTicket.Checked, "1", "0")
        AppGlobals.PrintTicket = chkImprimirTicket.Checked
        AppGlobals.Database.GrabacionBD("update opciones set Cobrar_ImprimirTicket where sucursal = " & AppGlobals.BusinessName & AppGlobals.BusinessCode & " and Cajetin =")
        AppGlobals.Database.GrabacionBD("UPDATE opciones2 SET " & AppGlobals.BusinessName & AppGlobals.BusinessCode & "='" & CobrarActivoInactivo & "' where CODIGO=8011")
    End Sub

    'del desplegable
    Private Sub chk_Cajetin_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Cajetin.CheckedChanged

        ' Same pattern as the ticket option, using row 8020 of opciones2.
        Dim CobrarActivoInactivo As String = IIf(chk_Cajetin.Checked, "1", "0")
        AppGlobals.OpenCashDrawer = chk_Cajetin.Checked
        AppGlobals.Database.GrabacionBD("update opciones set Cobrar_ImprimirAlCajetin where sucursal = " & AppGlobals.BusinessName & AppGlobals.BusinessCode & " and Cajetin =")
        AppGlobals.Database.GrabacionBD("UPDATE opciones2 SET " & AppGlobals.BusinessName & AppGlobals.BusinessCode & "='" & CobrarActivoInactivo & "' where CODIGO=8020")
    End Sub

    Private Sub chkFactura_CheckedChanged(sender As Object, e As EventArgs) Handles chkFactura.CheckedChanged
        ' Only ticking the box does anything here. Unticking leaves the customer and label
        ' untouched.
        If sender.Checked = True Then 'Capturar los datos del cliente, sólo cuando esté marcado y desmarcado, que se hace la petición.
            chkFactura10.Checked = True
            chkFacturaA5.Checked = False

            ' When either fiscal flag is active, the customer is requested through
            ' EnsureCustomerSelected instead of the plain selector.
            If AppGlobals.TicketBaiActive Or AppGlobals.VeriFactuActive Then
                EnsureCustomerSelected(sender)
            Else
                SelectInvoiceClient(sender)
            End If

        End If


    End Sub


    ' metodo sin pedir Datos de la factura
    Private Sub SelectInvoiceClient(sender)
        ' A customer already cached is reused without opening the selector.
        If _cachedCustomer Is Nothing Then
            ' The selector fills the form area to the right of the vertical separator and below
            ' the top separator.
            Dim PosInicio As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
            Dim SizeDeseado As New Size(Me.Width - (PosInicio.X - Me.Left), Me.Height - fr_SeparacionH1.Height)
            Dim bCliente As New frmSelClienteFactura(PosInicio, SizeDeseado, _employee)

            If (bCliente.ShowDialog = DialogResult.OK) Then
                _cachedCustomer = bCliente._selectedClient
            Else
                ' Cancelling the selector unticks the box, so the label below is not updated.
                sender.Checked = False
            End If
        End If
        'Código a ejecutar en el momento que se selecciona la opción.

        If sender.Checked = True Then
            lblNomCliente.Text = sender.Text & "Fac.-" & _cachedCustomer.Title & vbCrLf & _cachedCustomer.Description
            lblNomCliente.Visible = True
        End If
    End Sub
End Class
