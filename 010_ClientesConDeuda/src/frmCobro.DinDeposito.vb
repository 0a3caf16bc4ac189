' Handles the payment screen's gift-voucher and customer-deposit buttons, plus the database writes
' for deposit money. Each selector opens a dialog placed over this form. The chosen amount then
' either settles the whole total and shows the finish button, or is subtracted and leaves the
' remainder in the total box. The other routines take an open ConexionBD: one adjusts a customer's
' stored deposit balance, one records on an invoice how much deposit it used, and one logs a
' consumption row whose code comes from ObtenerMaxConsumoDinDep.
Imports Utilidades
Imports Utilidades.FuncionesGlobales
Imports Holders
Partial Public Class frmCobro
    Inherits System.Windows.Forms.Form

    Private Sub ShowGiftCardSelector(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPagoTarjetaRegalo.Click
        Dim elLocation As Point = New Point(Me.Left, Me.Top)
        Dim elSize As Size = New System.Drawing.Size(Me.Width, Me.Height)
        Dim frmSelTarjeta As frmSelTarjetaRegalo = New frmSelTarjetaRegalo(elLocation, elSize)
        ' Only an OK result changes anything; cancelling the dialog leaves totals, labels and
        ' fields as they were.
        If frmSelTarjeta.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' _voucherNumber holds the chosen voucher number, which becomes the payment label's Tag
            ' when the voucher covers the total.
            _voucherNumber = frmSelTarjeta._selectedVoucherNumber
            Dim total As String = CDbl(IIf(txtTotal.Text.Length > 0, txtTotal.Text, "0"))

            _voucherAmount = frmSelTarjeta._selectedVoucherAmount
            ' This keeps the voucher's full amount before _voucherAmount is capped at the total.
            _voucherFullAmount = _voucherAmount
            ' Worked example: a total of 30 and a voucher of 50 give _change 20 and _voucherAmount
            ' 30, and the delivered box copies the unchanged total. With a total of 80, the else
            ' branch leaves 30 in the total box.
            If _voucherAmount >= total Then
                _change = Math.Round(_voucherAmount - total, CantidadDecimalesTotales)
                _voucherAmount = total
                total = 0
                lblNomFPago.Text = lblInfoTarjetaRegalo.Text
                lblNomFPago.Tag = _voucherNumber
                txtEntrega.Text = txtTotal.Text
                ' The finish button appears only when the current user passes the TERMINAR_VENTA
                ' permission check.
                cmdTerminarVenta.Visible = PuedeUtilizar(Accion.AccionEnum.TERMINAR_VENTA)
            Else
                _change = 0
                total = total - _voucherAmount
                txtTotal.Text = FormatNumber(total, CantidadDecimalesTotales, TriState.False, TriState.False, TriState.False)
                txtEntrega.Text = txtTotal.Text

                ' The applied amount shows only if the label text contains the literal "0,00€";
                ' otherwise the label text stays as it was.
                lblInfoTarjetaRegalo.Text = lblInfoTarjetaRegalo.Text.Replace("0,00€", FormatNumber(_voucherAmount, CantidadDecimalesTotales, TriState.False, TriState.False, TriState.False))
                lblInfoTarjetaRegalo.Visible = True

            End If
        End If
    End Sub

    Private Sub ShowDepositSelector(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPagoDinDeposito.Click
        Dim elLocation As Point = New Point(Me.Left, Me.Top)
        Dim elSize As Size = New System.Drawing.Size(Me.Width, Me.Height)
        ' The client id is passed so the dialog works with that customer's deposit.
        Dim frmSelDinDeposito As frmDinDeposito = New frmDinDeposito(elLocation, elSize, _clientId)
        If frmSelDinDeposito.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim total As String = CDbl(IIf(txtTotal.Text.Length > 0, txtTotal.Text, "0"))

            _depositBalance = frmSelDinDeposito._depositAmount
            ' The flag is set in both branches, whether the deposit covers all or only part of the
            ' total.
            _depositUsed = True
            ' Unlike the voucher path, no change is computed: a deposit of 50 against a total of
            ' 30 is simply capped at 30.
            If _depositBalance >= total Then
                _depositBalance = total
                total = 0
                lblNomFPago.Text = lblInfoDinDepsito.Text
                ' Here the Tag holds the client id, where the voucher path stores the voucher
                ' number.
                lblNomFPago.Tag = _clientId
                txtEntrega.Text = txtTotal.Text
                cmdTerminarVenta.Visible = PuedeUtilizar(Accion.AccionEnum.TERMINAR_VENTA)
            Else
                total = total - _depositBalance
                txtTotal.Text = FormatNumber(total, CantidadDecimalesTotales, TriState.False, TriState.False, TriState.False)
                txtEntrega.Text = txtTotal.Text

                lblInfoDinDepsito.Text = lblInfoDinDepsito.Text.Replace("0,00€", FormatNumber(_depositBalance, CantidadDecimalesTotales, TriState.False, TriState.False, TriState.False))
                lblInfoDinDepsito.Visible = True
            End If
        End If
    End Sub

    Public Sub AumentarDinDeposito(ByVal bd As ConexionBD, ByVal codigoCliente As Long, ByVal importe As Double)
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT DinDeposito FROM Clientes WHERE Codigo=" & codigoCliente)
        If reader.Read Then
            ' A NULL balance counts as 0.
            Dim anteriorSaldo As Double = IIf(IsDBNull(reader("dindeposito")), 0, reader("dindeposito"))
            Dim dinDeposito As Double = anteriorSaldo + importe
            ' A negative importe withdraws money, and the balance is floored at 0, so 10 with -15
            ' stores 0 rather than -5.
            If dinDeposito < 0 Then
                dinDeposito = 0
            End If
            ' InvariantCulture keeps a dot as the decimal separator in the SQL whatever the UI
            ' culture. The SET fragment ends in a comma, and the WHERE condition is passed
            ' separately to Update_BD_Local.
            Dim SentenciaInsert As String = "UPDATE Clientes SET  DinDeposito=" & dinDeposito.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            bd.Update_BD_Local(1, SentenciaInsert, "", True, "Codigo= " & codigoCliente, True, "", "", "", 0)
        End If
        ' The reader is closed on both paths; when no customer row matches, nothing is updated.
        reader.Close()
    End Sub

    Public Sub VentaConDinDeposito(ByVal bd As ConexionBD, ByVal numFactura As Long, ByVal ValorConsumoDinDeposito As Double)
        ' Stores the deposit amount used by invoice numFactura, with the same comma-terminated
        ' fragment form.
        Dim SentenciaInsert As String = "UPDATE Facturas SET ValorConsumoDinDeposito= " & ValorConsumoDinDeposito.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
        bd.Update_BD_Local(1, SentenciaInsert, "", True, "Numero= " & numFactura, True, "", "", "", 0)

    End Sub

    Public Sub GuardarConsumoDinDep(ByVal bd As ConexionBD, ByVal numVenta As Long, ByVal codcliente As Long, ByVal importe As Double, ByVal esBoleta As Boolean)
        Dim Cadena As String = "SELECT Ordinal FROM Cajas WHERE Codigo = " & numVenta
        If esBoleta Then
            ' For boletas, the lookup is restricted to rows with CodigoTipoDocVenta 2.
            Cadena = "SELECT Ordinal FROM Cajas WHERE CodigoTipoDocVenta= 2 and Codigo = " & numVenta
        End If
        Dim ordinal As String
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(Cadena)
        If reader.Read Then
            ordinal = reader("Ordinal")
        Else
            ' With no matching Cajas row, the consumption is logged with Ordinal 0.
            ordinal = "0"
        End If
        reader.Close()

        Dim SentenciaInsert As String
        Dim max As Long = ObtenerMaxConsumoDinDep(bd)

        ' Columns are given as name=value pairs, each ending in a comma, in the form passed to
        ' Insert_BD_Local.
        SentenciaInsert = "Codigo=" & max & ","
        ' The date uses the current culture's short date format, unlike the invariant-formatted
        ' amount.
        SentenciaInsert += "FechaEntrada=" & DateTime.Now.ToShortDateString() & ","
        SentenciaInsert += "NumeroMovimiento=" & numVenta & ","
        SentenciaInsert += "CodigoCliente=" & codcliente & ","
        SentenciaInsert += "Importe=" & importe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
        SentenciaInsert += "Ordinal=" & ordinal & ","
        If esBoleta Then
            SentenciaInsert += "TipoDocCaja=" & TipoDocVentaCaja.Boleta & ","
        Else
            SentenciaInsert += "TipoDocCaja=" & TipoDocVentaCaja.Factura & ","
        End If

        ' The central connection and the replication flag both come from AppState.
        bd.Insert_BD_Local(1, SentenciaInsert, AppState.ConexionCentral, AppState.ReplicarCambios, "")
    End Sub

    ''' <summary>
    ''' This returns MAX(Codigo)+1, or 0 when the table is empty or its largest code is
    ''' negative; for example, 41 gives 42.
    ''' </summary>
    Public Function ObtenerMaxConsumoDinDep(ByVal bd As ConexionBD) As Long
        Dim max As Long = 0
        Dim Cadena As String = "SELECT MAX(Codigo) AS Maximo FROM ConsumosDinDeposito"
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(Cadena)
        If reader.Read Then
            If Not IsDBNull(reader("Maximo")) Then
                If reader("Maximo") >= 0 Then
                    max = reader("Maximo") + 1
                End If
            End If
        End If
        reader.Close()
        Return max
    End Function

End Class
