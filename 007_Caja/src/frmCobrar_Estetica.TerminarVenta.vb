' Runs the closing steps of a checkout form. The tendered-amount box keeps the change display and
' finish button in step, and a timer flashes the payment-methods frame. The finish and debt
' buttons run the matching finishing routine, set DialogResult to OK and close the form. The
' remaining helpers loop over DataTableReader rows from AppGlobals.Database, keyed by the current
' or credited sale number, and read or write a stored balance for a record id. State is shared
' through AppGlobals and form fields such as _customerId and _generateDebt.
Imports App
Imports Utilidades

Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Change is recomputed only when both the tendered and total boxes hold text. Otherwise change
    ''' shows a formatted zero using AppGlobals.DecimalPlaces and the finish button is hidden, so a
    ''' sale cannot be finished from an empty entry.
    ''' </summary>
    Private Sub txtEntrega_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEntrega.TextChanged
        If txtEntrega.Text.Length > 0 And txtTotal.Text.Length > 0 Then
            UpdateChangeDisplay()
        Else
            txtCambio.Text = FormatNumber(0, AppGlobals.DecimalPlaces, TriState.True, TriState.True, TriState.True)
            cmdTerminarVenta.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The frame's Tag works as a blink counter. Each tick below the limit swaps BackColor between
    ''' the focus colour and AppGlobals.HighlightColor and adds one to Tag. At the limit the focus
    ''' colour is restored, the timer stops and Tag is reset so the next start blinks again.
    ''' </summary>
    Private Sub tmrFormasPago_Tick(sender As System.Object, e As System.EventArgs) Handles tmrFormasPago.Tick
        If frFormasPago.Tag < EmbeddedData.ReadInt32(14648) Then
            If frFormasPago.BackColor = _colorizer.ObtenerColor_Foco Then
                frFormasPago.BackColor = AppGlobals.HighlightColor
            Else
                frFormasPago.BackColor = _colorizer.ObtenerColor_Foco
            End If
            frFormasPago.Tag = CInt(frFormasPago.Tag) + 1
        Else
            frFormasPago.BackColor = _colorizer.ObtenerColor_Foco
            tmrFormasPago.Enabled = False
            frFormasPago.Tag = EmbeddedData.ReadInt32(14664)
        End If
    End Sub

    ''' <summary>
    ''' Returns True if any row for AppGlobals.CurrentSaleNumber has the matching status. A null
    ''' status is replaced by a fallback string before comparing, and the reader is closed only
    ''' after every row has been read.
    ''' </summary>
    Private Function ActualizarEstadoDeuda() As Boolean
        ActualizarEstadoDeuda = False
        Dim TR As DataTableReader
        TR = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(23450) & AppGlobals.CurrentSaleNumber)
        Do While TR.Read
            Dim auxEstado As String = IIf(IsDBNull(TR.Item(StringTable.GetString(2092))), StringTable.GetString(9390), TR.Item(StringTable.GetString(2092)))
            If auxEstado = StringTable.GetString(23557) Then
                ActualizarEstadoDeuda = True
            End If
        Loop
        TR.Close()
    End Function

    ''' <summary>
    ''' Starts from a stored initial flag. Any row for the current sale with the other status value
    ''' sets it to False, and later rows cannot set it back.
    ''' </summary>
    Private Function verSiCobradoTodo() As Boolean
        verSiCobradoTodo = CBool(EmbeddedData.ReadInt32(14800))
        Dim TR As DataTableReader
        TR = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(23450) & AppGlobals.CurrentSaleNumber)
        Do While TR.Read
            Dim auxEstado As String = IIf(IsDBNull(TR.Item(StringTable.GetString(2092))), StringTable.GetString(9390), TR.Item(StringTable.GetString(2092)))
            If auxEstado = StringTable.GetString(23562) Then
                verSiCobradoTodo = False
            End If
        Loop
        TR.Close()
    End Function

    Private Sub cmdTerminarVenta_Click(sender As System.Object, e As System.EventArgs) Handles cmdTerminarVenta.Click
        Dim realizarCobro As Boolean = True
        ' Gift-card and deposit sales close with OK without the invoice checks below.
        If _isGiftCardSale Then
            FinalizarTarjetaRegalo()
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        ElseIf _isDepositSale Then
            FinalizarDineroDeposito()
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            ' The closed-sale check runs only when CreditedSaleNumber equals one stored value. The
            ' customer check happens only when the sale is closed, the receipt/invoice frame is
            ' visible and optFactura is checked.
            If AppGlobals.TicketBaiActive Or AppGlobals.VeriFactuActive Then
                Dim ventaCerrada As Boolean = CBool(EmbeddedData.ReadInt32(14956))
                Dim idEmpleado As Long = EmbeddedData.ReadInt32(14960)
                Dim montoPropina As Double = EmbeddedData.ReadDouble(14964)
                Dim pedirPropina As Boolean = CBool(EmbeddedData.ReadInt32(14972))
                If AppGlobals.DocumentType = StringTable.GetString(23183) Then pedirPropina = CBool(EmbeddedData.ReadInt32(14984))
                If AppGlobals.CreditedSaleNumber = EmbeddedData.ReadInt32(14988) Then
                    ' pedirPropina may already have been overridden for one document type before
                    ' it is passed here along with idEmpleado.
                    ventaCerrada = AppGlobals.CurrentSale.VentaYaCerrada(AppGlobals.Database, AppGlobals.CurrentSaleNumber, idEmpleado, pedirPropina)
                End If
                If ventaCerrada = True And AppGlobals.CreditedSaleNumber = EmbeddedData.ReadInt32(14996) Then
                    If frBoletaFactura.Visible Then
                        If optFactura.Checked Then
                            EnsureCustomerSelected(sender)
                        End If
                    End If
                End If
            End If
            If realizarCobro Then
                ' Hiding the button first keeps it from being clicked again while FinalizarVenta
                ' runs.
                cmdTerminarVenta.Visible = False
                FinalizarVenta()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                MsgBox("No hay una deuda pendiente", MsgBoxStyle.Critical, "Error")
            End If
        End If
    End Sub

    Private Sub cmdDeuda_Click(sender As System.Object, e As System.EventArgs) Handles cmdDeuda.Click
        ' Places the debt form right of the vertical separator and below the top separator,
        ' filling the rest of this form. Example: Left 100, separator Left 200 and Width 10 gives
        ' X = 310 and width = Width - 210.
        Dim pPoint As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
        Dim pSize As New Size(Me.Width - (pPoint.X - Me.Left), Me.Height - fr_SeparacionH1.Height)
        Dim montoPendiente As Double = obtenerValorPendiente()
        Dim frD As New frmInfoDeuda(pPoint, pSize, _customerId, _clientFullName, montoPendiente)
        Dim resp = frD.ShowDialog
        If resp = Windows.Forms.DialogResult.OK Then
            ' _generateDebt is set only after the user confirms with OK, so the value is in place
            ' when FinalizarVenta runs.
            _generateDebt = CBool(EmbeddedData.ReadInt32(15016))
            FinalizarVenta()
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Pending amount is total minus what was tendered. In the mixed-payment mode chosen by
    ''' lblNomFPago.Tag, the cash and card boxes are added together; otherwise txtEntrega is used.
    ''' Empty boxes count as zero, and non-numeric text raises a conversion error. Example: total
    ''' 50, cash 20, card 15 gives 15.
    ''' </summary>
    Private Function obtenerValorPendiente() As Double
        Dim valor As Double
        If lblNomFPago.Tag = EmbeddedData.ReadInt32(15032) Then
            'OBTENER PAGO MIXTO
            Dim efectivo As Double = 0
            Dim tarjeta As Double = 0
            If txtMixtoEfectivo.Text.Length > 0 Then efectivo = txtMixtoEfectivo.Text
            If txtMixtoTarjeta.Text.Length > 0 Then tarjeta = txtMixtoTarjeta.Text
            valor = efectivo + tarjeta
        Else
            If txtEntrega.Text.Length > 0 Then
                valor = txtEntrega.Text
            Else
                valor = 0
            End If
        End If
        Return txtTotal.Text - valor
    End Function

    ''' <summary>
    ''' Follows the same loop as verSiCobradoTodo, but uses a different query prefix. The result
    ''' becomes a second stored value whenever a row carries the matching status.
    ''' </summary>
    Private Function verSiCobradoTodoPorId() As Boolean
        Dim cobrado As Boolean = CBool(EmbeddedData.ReadInt32(15076))
        ' Unlike the functions above, this query is keyed by AppGlobals.CreditedSaleNumber.
        Dim TR As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(23894) & AppGlobals.CreditedSaleNumber)
        Do While TR.Read
            Dim auxEstado As String = IIf(IsDBNull(TR.Item(StringTable.GetString(2092))), StringTable.GetString(9390), TR.Item(StringTable.GetString(2092)))
            If auxEstado = StringTable.GetString(23562) Then
                cobrado = CBool(EmbeddedData.ReadInt32(15088))
            End If
        Loop
        TR.Close()
        Return cobrado
    End Function

    ''' <summary>
    ''' First scans the credited sale's rows and takes monto from the last row whose type matches,
    ''' replacing a null amount with a stored default. Only if such a row was found is saldo read
    ''' from the first row of a second query. When nothing is found, monto and saldo keep the
    ''' caller's values, so callers must check the result.
    ''' </summary>
    Private Function obtenerMontosPago(ByRef monto As Double, ByRef saldo As Double) As Boolean
        Dim encontrado As Boolean = CBool(EmbeddedData.ReadInt32(15092))
        Dim TR As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(23894) & AppGlobals.CreditedSaleNumber)
        Do While TR.Read
            Dim auxEstado As String = IIf(IsDBNull(TR.Item(StringTable.GetString(4703))), StringTable.GetString(9390), TR.Item(StringTable.GetString(4703)))
            If auxEstado = StringTable.GetString(23991) Then
                monto = IIf(IsDBNull(TR.Item(StringTable.GetString(1185))), EmbeddedData.ReadInt32(15104), TR.Item(StringTable.GetString(1185)))
                encontrado = CBool(EmbeddedData.ReadInt32(15108))
            End If
        Loop
        TR.Close()
        If encontrado Then
            TR = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(24030) & AppGlobals.CreditedSaleNumber)
            If TR.Read Then saldo = IIf(IsDBNull(TR.Item(StringTable.GetString(4480))), EmbeddedData.ReadInt32(15112), TR.Item(StringTable.GetString(4480)))
            TR.Close()
        End If
        Return encontrado
    End Function

    ''' <summary>
    ''' New balance is the stored balance minus monto, for example 30 - 12 = 18. A result below a
    ''' stored threshold is replaced by another stored value before the update for idRegistro is
    ''' written.
    ''' </summary>
    Private Sub actualizarSaldo(ByVal monto As Double, ByVal idRegistro As Long)
        Dim saldoActual As Double = obtenerSaldo(idRegistro)
        Dim nuevoSaldo As Double = saldoActual - monto
        If nuevoSaldo < EmbeddedData.ReadDouble(15116) Then nuevoSaldo = EmbeddedData.ReadDouble(15124)
        Dim condicion As String = StringTable.GetString(24131) & idRegistro
        Dim valores As String = StringTable.GetString(24150) & nuevoSaldo & StringTable.GetString(6702)
        AppGlobals.Database.Update_BD_Local(StringTable.GetString(11633), valores, AppGlobals.CurrentUser, AppGlobals.InsertFlag, condicion, CBool(EmbeddedData.ReadInt32(15132)), "", "", "", EmbeddedData.ReadInt32(15136))
    End Sub

    ''' <summary>
    ''' Returns a stored default when no row exists for idRegistro, and a second default when the
    ''' column is null.
    ''' </summary>
    Private Function obtenerSaldo(ByVal idRegistro As Long) As Double
        Dim saldo As Double = EmbeddedData.ReadDouble(15140)
        Dim TR As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(11892) & idRegistro)
        If TR.Read Then saldo = IIf(IsDBNull(TR.Item(StringTable.GetString(24165))), EmbeddedData.ReadInt32(15148), TR.Item(StringTable.GetString(24165)))
        TR.Close()
        Return saldo
    End Function

End Class
