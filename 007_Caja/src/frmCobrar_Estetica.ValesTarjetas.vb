' Reads and writes discount vouchers and gift cards for the checkout form, and applies a chosen
' gift card to the sale. Each data method assembles its SQL from StringTable pieces, with
' StringTable.GetString(6702) after every assignment, and passes it to AppGlobals.Database.
' Readers open one row at a time and close it before returning. The click handler opens the card
' picker and either finishes the sale or lowers the shown total, keeping the surplus in
' _giftCardLeftover.
Imports Utilidades
Imports RalbeVo
Imports FacturacionElectronicaPV
Imports FacturacionElectronicaPV.clsFacturaElectronica
Imports App

Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts from EmbeddedData defaults and overwrites each amount with the row's column when the
    ''' null flag passes its check, so a voucher with no row is never updated.
    ''' </summary>
    Private Sub UpdateVoucherRecord(ByVal idVale As Long)
        Dim tabla As String = StringTable.GetString(7491)
        Dim columnas As String = StringTable.GetString(7343)
        Dim sql As String = StringTable.GetString(27942) & columnas & StringTable.GetString(4495) & CStr(idVale)
        Dim lector As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)

        If lector.Read() Then
            Dim importe As Double = EmbeddedData.ReadDouble(20280)
            Dim importeExtra As Double = EmbeddedData.ReadDouble(20288)

            ' The null flag is 1 for DBNull and 0 otherwise, and the column value replaces the
            ' default only when that flag equals the stored number.
            If If(IsDBNull(lector(StringTable.GetString(28260))), 1, 0) = EmbeddedData.ReadInt32(20296) Then importe = CDbl(lector(StringTable.GetString(28260)))
            If If(IsDBNull(lector(StringTable.GetString(28283))), 1, 0) = EmbeddedData.ReadInt32(20300) Then importeExtra = CDbl(lector(StringTable.GetString(28283)))
            ' The extra amount is folded into the main amount only when AppGlobals.PricesIncludeTax
            ' passes this check. Both values are then written back.
            If If(AppGlobals.PricesIncludeTax, 1, 0) = EmbeddedData.ReadInt32(20304) Then importe += importeExtra

            ' Four assignments, each closed by the 6702 separator, are concatenated into one
            ' SET-style string. importe already includes importeExtra here when the fold above
            ' ran.
            Dim valores As String = ""
            valores = StringTable.GetString(28310) & CStr(importe) & StringTable.GetString(6702)
            valores = valores & StringTable.GetString(27898) & CStr(importeExtra) & StringTable.GetString(6702)
            ' IIf evaluates both arguments, so the column is read even when the stored fallback
            ' number is chosen.
            valores = valores & StringTable.GetString(6819) & IIf(IsDBNull(lector(StringTable.GetString(28323))), EmbeddedData.ReadInt32(20308), lector(StringTable.GetString(28323))) & StringTable.GetString(6702)
            valores = valores & StringTable.GetString(6760) & IIf(IsDBNull(lector(StringTable.GetString(28352))), EmbeddedData.ReadInt32(20312), lector(StringTable.GetString(28352))) & StringTable.GetString(6702)

            AppGlobals.Database.Update_BD_Local(tabla, valores, "", EmbeddedData.ReadInt32(20316) <> 0, StringTable.GetString(7534) & CStr(idVale), EmbeddedData.ReadInt32(20320) <> 0, "", "", "", CLng(EmbeddedData.ReadInt32(20324)))
        End If

        lector.Close()
    End Sub

    ''' <summary>
    ''' Uses the same query as UpdateVoucherRecord but returns only the main amount, with no extra
    ''' amount folded in; the EmbeddedData default is returned when no row is found.
    ''' </summary>
    Private Function GetVoucherAmount(ByVal idVale As Long) As Double
        Dim importe As Double = EmbeddedData.ReadDouble(20328)
        Dim tabla As String = StringTable.GetString(7491)
        Dim columnas As String = StringTable.GetString(7343)
        Dim sql As String = StringTable.GetString(27942) & columnas & StringTable.GetString(4495) & CStr(idVale)
        Dim lector As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)

        If lector.Read() Then
            If If(IsDBNull(lector(StringTable.GetString(28260))), 1, 0) = EmbeddedData.ReadInt32(20336) Then importe = CDbl(lector(StringTable.GetString(28260)))
        End If

        lector.Close()
        Return importe
    End Function

    ''' <summary>
    ''' Assigns the invoice number either to the regular column or to the boleta column, never both,
    ''' because esBoleta replaces the string rather than appending to it.
    ''' </summary>
    Public Sub GraboFacturaAplicadaEnValesDescuento(valeAplicado As Long, NumeroFacturaReal As Long, esBoleta As Boolean)
        Dim SQL As String

        SQL = _DTO_FACTURA_AUXILIAR & " = " & NumeroFacturaReal & StringTable.GetString(6702)

        If esBoleta Then SQL = _DTO_FACTURA_AUXILIAR_BOLETA & " = " & NumeroFacturaReal & StringTable.GetString(6702)

        ' Only the row whose _DTO_ID equals valeAplicado is updated.
        AppGlobals.Database.Update_BD_Local("Dtos_Regalo", SQL, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "Where " & _DTO_ID & " = " & valeAplicado, EmbeddedData.ReadInt32(20340) <> 0, "", "", "", CLng(EmbeddedData.ReadInt32(20344)))

    End Sub

    ''' <summary>
    ''' Inserts one row per use of a voucher, recording the consuming invoice, the voucher id, and
    ''' the date and time of use.
    ''' </summary>
    Public Sub GraboFacturaConsumidaEnValesDescuento(valeAplicado As Long, NumeroFacturaReal As Long, importeVale As Double, esBoleta As Boolean)
        Dim SQL As String

        SQL = _DTO_FACTURA_CONSUMIDORA & " = " & NumeroFacturaReal & StringTable.GetString(6702)

        If esBoleta Then SQL = _DTO_FACTURA_BOLETA_CONSUMIDORA & " = " & NumeroFacturaReal & StringTable.GetString(6702)

        SQL = SQL & _DTO_APLICADO & " = " & valeAplicado & StringTable.GetString(6702)
        ' Date and time come from separate Date.Now calls and use the current culture's short
        ' formats, so the stored text depends on the machine's regional settings.
        SQL = SQL & _DTO_FECHA_UTILIZACION & " = '" & Date.Now.ToShortDateString & "'" & StringTable.GetString(6702)
        SQL = SQL & _DTO_HORA_USUARIO_APLICA & " = '" & Date.Now.ToShortTimeString & "'" & StringTable.GetString(6702)

        AppGlobals.Database.Insert_BD_Local(_TABLA_VALES_DESCUENTO_APLICADOS, SQL, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")

    End Sub

    Private Sub SaveCashPaymentNote(ByVal estado As Double, ByVal acumulado As Double, ByVal idLinea As Long)
        ' CStr(acumulado) follows the current culture, so Replace rewrites its text with the
        ' StringTable pair before it is matched in the condition. Only rows matching both idLinea
        ' and that amount are updated.
        Dim condicion As String = StringTable.GetString(28755) & CStr(idLinea) & StringTable.GetString(28778) & Replace(CStr(acumulado), StringTable.GetString(10279), StringTable.GetString(11063), EmbeddedData.ReadInt32(20348), EmbeddedData.ReadInt32(20352), CType(EmbeddedData.ReadInt32(20356), CompareMethod))
        Dim valores As String = StringTable.GetString(6819) & CStr(estado) & StringTable.GetString(6702)

        ' The extra 28817 assignment is appended only when estado equals the stored double;
        ' otherwise only the state column is set.
        If estado = EmbeddedData.ReadDouble(20360) Then valores &= StringTable.GetString(28817)

        AppGlobals.Database.Update_BD_Local(StringTable.GetString(28838), valores, AppGlobals.CurrentUser, AppGlobals.InsertFlag, condicion, EmbeddedData.ReadInt32(20368) <> 0, "", "", "", CLng(EmbeddedData.ReadInt32(20372)))
    End Sub

    ''' <summary>
    ''' Falls back to a Date built from three stored integers when there is no row or the column
    ''' fails its null check. The result is a Date boxed as Object.
    ''' </summary>
    Private Function GetRecordDate(ByVal numeroVale As Long) As Object
        Dim fecha As Date = New Date(EmbeddedData.ReadInt32(20376), EmbeddedData.ReadInt32(20380), EmbeddedData.ReadInt32(20384))
        Dim sql As String = StringTable.GetString(28869) & CStr(numeroVale)
        Dim lector As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)

        If lector.Read() Then
            If If(IsDBNull(lector(StringTable.GetString(27366))), 1, 0) = EmbeddedData.ReadInt32(20388) Then fecha = CDate(lector(StringTable.GetString(27366)))
        End If

        lector.Close()
        Return fecha
    End Function

    Private Function HasPositiveBalance(ByVal idRegistro As Long) As Boolean
        ' The result keeps this stored flag unless the row passes both tests below.
        Dim resultado As Boolean = EmbeddedData.ReadInt32(20392) <> 0
        Dim sql As String = StringTable.GetString(28984) & CStr(idRegistro)
        Dim lector As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)

        If lector.Read() Then
            If If(IsDBNull(lector(StringTable.GetString(29085))), 1, 0) = EmbeddedData.ReadInt32(20396) Then
                ' The comparison is late-bound, because the reader returns Object. It switches the
                ' result to the second stored flag only when the value is greater than the stored
                ' threshold.
                If lector(StringTable.GetString(29085)) > EmbeddedData.ReadInt32(20400) Then resultado = EmbeddedData.ReadInt32(20408) <> 0
            End If
        End If

        lector.Close()
        Return resultado
    End Function

    Private Sub OnGiftCardPaymentClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPagoTarjetaRegalo.Click
        ' Converts the form's inner layout into screen coordinates so the picker covers the area
        ' right of fr_SeparacionV and below fr_SeparacionH1. The size takes the rest of the form.
        Dim posicion As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
        Dim tamano As New Size(Me.Width - (posicion.X - Me.Left), Me.Height - fr_SeparacionH1.Height)
        ' The picker is 010's: it reads the connection and the resizer from that part's shared state.
        Holders.AppState.Connection = AppGlobals.Connection
        Holders.AppState.FormResizer = AppGlobals.FormResizer
        Dim frmSeleccion As New ClientesConDeuda.frmSelTarjetaRegalo(posicion, tamano)

        If CInt(frmSeleccion.ShowDialog()) = EmbeddedData.ReadInt32(20412) Then
            _clientId = frmSeleccion.IdCliente
            ' An empty txtTotal falls back to the StringTable text, and the CDbl then CStr round
            ' trip makes later CDbl(total) calls parse the same value.
            Dim total As String = CStr(CDbl(IIf(txtTotal.Text.Length > EmbeddedData.ReadInt32(20416), txtTotal.Text, StringTable.GetString(10259))))
            _appliedAmount = frmSeleccion.ImporteTarjeta
            ' _giftCardAmount keeps the card's full amount, while _appliedAmount may be cut to the
            ' total below.
            _giftCardAmount = _appliedAmount

            ' Each branch sets _giftCardLeftover, so a value left from an earlier card is never reused.
            If If(Not (_appliedAmount >= CDbl(total)), 1, 0) = EmbeddedData.ReadInt32(20420) Then
                ' The card exceeds the total, so its surplus is kept, rounded to
                ' AppGlobals.DecimalPlaces decimals, and only the total is charged. Card 50,
                ' total 30: _giftCardLeftover 20, _appliedAmount 30.
                _giftCardLeftover = Math.Round(_appliedAmount - CDbl(total), AppGlobals.DecimalPlaces)
                _appliedAmount = CDbl(total)
                total = CStr(EmbeddedData.ReadInt32(20424))
                ' In this branch the sale is closed straight away: the payment method is selected
                ' and the finish-sale handler is invoked directly.
                SeleccionFPago(CStr(EmbeddedData.ReadInt32(20428)), StringTable.GetString(29114))
                cmdTerminarVenta_Click(cmdTerminarVenta, EventArgsHolder.Instance)
            Else
                _giftCardLeftover = EmbeddedData.ReadDouble(20432)
                ' Only the remaining amount stays to be paid. For a total of 50 and a card of 20,
                ' txtTotal then shows 30 at AppGlobals.DecimalPlaces decimals.
                total = CStr(CDbl(total) - _appliedAmount)
                txtTotal.Text = FormatNumber(total, AppGlobals.DecimalPlaces, CType(EmbeddedData.ReadInt32(20440), TriState), CType(EmbeddedData.ReadInt32(20444), TriState), CType(EmbeddedData.ReadInt32(20448), TriState))
                lblInfoTarjetaRegalo.Location = lblInfoVale.Location
                lblInfoTarjetaRegalo.Size = lblInfoVale.Size
                ' The card notice takes the voucher notice's place and size, and the StringTable
                ' placeholder in its text is replaced with the applied amount.
                lblInfoTarjetaRegalo.Text = lblInfoTarjetaRegalo.Text.Replace(StringTable.GetString(27449), FormatNumber(_appliedAmount, AppGlobals.DecimalPlaces, CType(EmbeddedData.ReadInt32(20452), TriState), CType(EmbeddedData.ReadInt32(20456), TriState), CType(EmbeddedData.ReadInt32(20460), TriState)))
                lblInfoTarjetaRegalo.Visible = EmbeddedData.ReadInt32(20464) <> 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the invoice on the gift-card row whose _CLITARJETA_ID is numTarjeta.
    ''' </summary>
    Public Sub GraboFacturaAplicadaEnTarjetaRegalo(numTarjeta As Long, NumeroFacturaReal As Long)
        Dim SQL As String

        SQL = _CLITARJETA_FACTURA_APLICADA & " = " & NumeroFacturaReal & StringTable.GetString(6702)

        AppGlobals.Database.Update_BD_Local(_TABLA_TARJETAREGALO, SQL, AppGlobals.CurrentUser, AppGlobals.InsertFlag, _CLITARJETA_ID & " = " & numTarjeta, EmbeddedData.ReadInt32(20468) <> 0, "", "", "", CLng(EmbeddedData.ReadInt32(20472)))

    End Sub

    ''' <summary>
    ''' Follows SaveCashPaymentNote step for step, but uses the gift-card table and column pieces.
    ''' It shares the same amount rewrite and the same conditional 28817 suffix.
    ''' </summary>
    Private Sub SaveGiftCardPaymentNote(ByVal estado As Double, ByVal acumulado As Double, ByVal idTarjeta As Long)
        Dim condicion As String = StringTable.GetString(29174) & CStr(idTarjeta) & StringTable.GetString(29203) & Replace(CStr(acumulado), StringTable.GetString(10279), StringTable.GetString(11063), EmbeddedData.ReadInt32(20476), EmbeddedData.ReadInt32(20480), CType(EmbeddedData.ReadInt32(20484), CompareMethod))
        Dim valores As String = StringTable.GetString(29252) & CStr(estado) & StringTable.GetString(6702)

        If estado = EmbeddedData.ReadDouble(20488) Then valores &= StringTable.GetString(28817)

        AppGlobals.Database.Update_BD_Local(StringTable.GetString(29143), valores, AppGlobals.CurrentUser, AppGlobals.InsertFlag, condicion, EmbeddedData.ReadInt32(20496) <> 0, "", "", "", CLng(EmbeddedData.ReadInt32(20500)))
    End Sub

    ''' <summary>
    ''' Matches on the card id alone, with no amount term, so every row of that card is affected. It
    ''' writes the stored state value and always appends the 28817 assignment.
    ''' </summary>
    Private Sub ResetGiftCardInvoice(ByVal idTarjeta As Long)
        Dim condicion As String = StringTable.GetString(29174) & CStr(idTarjeta)
        Dim valores As String = StringTable.GetString(29252) & CStr(EmbeddedData.ReadInt32(20504)) & StringTable.GetString(6702)

        valores &= StringTable.GetString(28817)

        AppGlobals.Database.Update_BD_Local(StringTable.GetString(29143), valores, AppGlobals.CurrentUser, AppGlobals.InsertFlag, condicion, EmbeddedData.ReadInt32(20508) <> 0, "", "", "", CLng(EmbeddedData.ReadInt32(20512)))
    End Sub

End Class
