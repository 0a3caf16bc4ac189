' Cash-register form handlers for showing the current sale's customer and payment, running the
' gift-card deposit flow, opening modal dialogs for clinical history, notes, gift tickets and
' reprints, and driving timer animations. CargarClienteAbono stores the customer code in
' txtnomCliente.Tag and the customer record in frCliente.Tag. The clinical-history and
' cmdOcultaDinDep handlers read that code back, so a customer must be loaded first for them to get
' a real code. The gift-card deposit switches AppGlobals.SaleMode to "N" only while Venta runs,
' then sets it to "C". The timers share form fields: _isLoadingData holds the offline panel's
' direction, and the finish buttons' visibility turns blinking on or off.
Imports App

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

#Region " Variables LOCALES "

#End Region


#Region " Subs y Funciones LOCALES "

    ''' <summary>
    ''' Passes locals to ObtenerDatosCabecera for the current sale number, then uses whatever they
    ''' hold to load the customer and show the payment.
    ''' </summary>
    Private Sub RefreshPaymentDisplay()
        Dim cliente As AppGlobals.PersonRecord = Nothing
        ' Assigning 0 to a String gives "0", so a sale without a customer fails the positive check
        ' below and loads nothing.
        Dim idcliente As String = 0
        Dim a_CBoxcuotas As Double = 0
        Dim fecha As Date = Date.Now
        AppGlobals.CurrentSale.ObtenerDatosCabecera(AppGlobals.Database, AppGlobals.CurrentSaleNumber, cliente, idcliente, fecha, a_CBoxcuotas)
        If CDbl(idcliente) > 0 Then
            CargarClienteAbono(CLng(idcliente))
        End If
        ' The second argument of FormatNumber is the number of decimal digits, so DecimalPlaces
        ' sets how many decimals the payment shows.
        CajaText_Pago.Text = FormatNumber(a_CBoxcuotas, AppGlobals.DecimalPlaces)
    End Sub

    Public Sub CargarClienteAbono(ByVal codigo As Long)
        Dim readerClientes As DataTableReader
        ' The constructor below reads columns by position, so the SELECT order matters: 0 rec_cod,
        ' 1 rec_nom, 3 rec_dig, 4 rec_opcional, 6 rec_cel, 10 las_fecha, 11 rec_bloqueado.
        readerClientes = AppGlobals.Database.ConsultaBD_DataTableReader("SELECT cliente.rec_cod,cliente.rec_nom, cliente.rec_rut, cliente.rec_dig, cliente.rec_opcional, cliente.rec_fijo, cliente.rec_cel, cliente.rec_dir, cliente.rec_ciu, cliente.rec_e_mail, cliente.las_fecha, cliente.rec_bloqueado FROM cliente WHERE cliente.rec_cod=" + CStr(codigo))
        ' If no row matches, the labels and tags keep the previous customer.
        If (readerClientes.Read()) Then
            ' Only columns 10 and 6 are guarded against DBNull, which becomes 0. CStr and CBool on
            ' DBNull in the other columns would raise a cast error.
            Dim cLiente As New AppGlobals.CustomerRecord(AppGlobals.Connection, AppGlobals.Database, CLng(readerClientes(0)), CStr(readerClientes(1)), CStr(readerClientes(3)), CStr(readerClientes(4)), CBool(readerClientes(11)), CDbl(IIf(IsDBNull(readerClientes(10)), CDbl(0), readerClientes(10))), CDbl(IIf(IsDBNull(readerClientes(6)), CDbl(0), readerClientes(6))))
            ' Shows the name and rec_dig on two lines.
            txtnomCliente.Text = (readerClientes(1) & vbCrLf) & readerClientes(3)
            ' Other handlers read this Tag back as the customer code.
            txtnomCliente.Tag = codigo
            frCliente.Tag = cLiente
            frCliente.Visible = True
        End If
        readerClientes.Close()
    End Sub

    Private Sub txtnomCliente_TextChanged(sender As Object, e As EventArgs) Handles txtnomCliente.TextChanged
        fr_UltimaVenta.Visible = False
    End Sub

    ''' <summary>
    ''' Each tick swaps the button between cmd_Salir's colour and the selection colour. The customer
    ''' variant copies the result so both blink in step.
    ''' </summary>
    Private Sub BlinkFinishSaleButton(sender As Object, e As EventArgs) Handles tmrParpadeoTerminarVenta.Tick
        If cmdTerminarVenta.BackColor = cmd_Salir.BackColor Then
            cmdTerminarVenta.BackColor = AppGlobals.SelectionColor
        Else
            cmdTerminarVenta.BackColor = cmd_Salir.BackColor
        End If
        cmdTerminarVentaCliente.BackColor = cmdTerminarVenta.BackColor
    End Sub

    Private Sub UpdateBlinkTimer(sender As Object, e As EventArgs) Handles cmdTerminarVentaCliente.VisibleChanged, cmdTerminarVenta.VisibleChanged
        ' Either button's visibility change decides the timer, so hiding one stops blinking even
        ' if the other is still visible.
        If sender.Visible = True Then
            tmrParpadeoTerminarVenta.Enabled = True
        Else
            tmrParpadeoTerminarVenta.Enabled = False
        End If
    End Sub

    Private Sub OpenClinicalHistory(sender As Object, e As EventArgs) Handles cmdHistorialClinico.Click
        ' The customer code comes from the Tag set by CargarClienteAbono.
        Dim c As HistorialClinico.frmPrincipal = HistorialClinico.frmPrincipal.Instance(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix, CLng(txtnomCliente.Tag))
        Dim resp As DialogResult = c.ShowDialog()
    End Sub

    Private Sub ShowGiftCardDeposit(sender As Object, e As EventArgs) Handles cmdTarjetaRegalo.Click
        fr_UltimaVenta.Visible = False
        HtmlHelpButton.Visible = False
        cmd_Ayuda.Visible = False
        'DESACTIVO EL BOTON DE AYUDA
        Dim desplazorX As Integer = -15
        Dim desplazorY As Integer = -45
        ' Places the dialog 15 px left of and 45 px above frCliente in form coordinates. For
        ' example, ChildPanel.Left 10 and frCliente.Left 100 give X = 95.
        Dim ptDesplazamiento As Point = New Point((Me.ChildPanel.Left + Me.frCliente.Left + desplazorX), (Me.ChildPanel.Top + Me.frCliente.Top + desplazorY + 0))
        ' Widens by 60 px and adds the heights of HtmlHelpButton and cmdFichaTecnica.
        Dim sizeAgrandar As Size = New Size(Me.frCliente.Width + 60, Me.frCliente.Height + Me.HtmlHelpButton.Height + Me.cmdFichaTecnica.Height)
        Dim frmImporte As New frmImporteDinDep(ptDesplazamiento, sizeAgrandar, True)
        LocucionVoz1.Visible = True
        Dim respDlg As DialogResult = frmImporte.ShowDialog
        If respDlg = DialogResult.OK Then
            ' The gift-card item is built from the amount entered in the dialog. It is added under
            ' SaleMode "N", and the mode is then set to "C" for what follows.
            Dim ItemTRegalo As AppGlobals.ItemRecord = AppGlobals.CurrentSale.CrearItemTarjetaRegalo(frmImporte.Valor)
            AppGlobals.SaleMode = "N"
            Me.Venta(ItemTRegalo)
            AppGlobals.SaleMode = "C"
            Me.lblinfoTarjetaRegalo.Location = Me.Label22.Location
            Me.lblinfoTarjetaRegalo.Visible = True
            Me.Label22.Visible = False
            CashDepositCustomerLabel.Text = Me.txtnomCliente.Text
            If (Me.txtnomCliente.Text.Length = 0) Then
                CashDepositCustomerLabel.Text = "Cliente Consumidor Final"
            End If
            Me.frInfoDinDep.Location = Me.fr_ItemsTactil.Location
            Me.frInfoDinDep.Visible = True
            ' Fills the area below grid_Detalles to the panel's bottom-right corner. Top is set
            ' first because Height is computed from it.
            Me.frTerminarIngresoDeposito.Top = Me.grid_Detalles.Top + Me.grid_Detalles.Height
            Me.frTerminarIngresoDeposito.Left = Me.grid_Detalles.Left
            Me.frTerminarIngresoDeposito.Height = Me.ChildPanel.Height - Me.frTerminarIngresoDeposito.Top
            Me.frTerminarIngresoDeposito.Width = Me.ChildPanel.Width - Me.frTerminarIngresoDeposito.Left
            Me.frTerminarIngresoDeposito.BackColor = Me.ChildPanel.BackColor
            Me.cmdFichaTecnica.Visible = True
            Me.frTerminarIngresoDeposito.Visible = True
            Me.cmdDescuentoXImporte.Visible = True
            Me.cmdDescuentoXPorcentaje.Visible = True
            Me._isCashClosed = True
            Me.btnObsPieTRegalo.Visible = True
        End If
        ' Runs whatever the dialog result was, so the voice control is hidden again and the dialog
        ' is always disposed.
        LocucionVoz1.Visible = False
        frmImporte.Dispose()
    End Sub

    Private Sub OpenGiftCardNotes(sender As Object, e As EventArgs) Handles btnObsPieTRegalo.Click
        Dim ptDesplazamiento As New Point()
        ptDesplazamiento.X = Me.Button2.Left
        ' Puts the notes dialog 15 px above Button2. Its width spans from Button2's left edge to
        ' btnObsPieTRegalo's right edge, and its height is fixed at 138.
        ptDesplazamiento.Y = Me.Button2.Top - 15
        Dim sizeAgrandar As New Size()
        sizeAgrandar.Height = 138
        sizeAgrandar.Width = Me.btnObsPieTRegalo.Left + Me.btnObsPieTRegalo.Width - Me.Button2.Left
        Dim frmDescripcion As New frmObsFinalesVales_TarjetasRegalo(False, ptDesplazamiento, sizeAgrandar)
        frmDescripcion.ShowDialog()
    End Sub

    Private Sub AnimateItemMovement(sender As Object, e As EventArgs) Handles tmrMovimientoItem.Tick
        ' Each tick moves the label 5 px right and 3 px up until its Left reaches the grid. For
        ' example, Left 80 with the grid at 100 takes 4 moves, and the fifth tick stops the timer
        ' and hides the label.
        If (Me.lblMovimiento.Left < Me.grid_Detalles.Left) = False Then
            Me.tmrMovimientoItem.Enabled = False
            Me.lblMovimiento.Visible = False
        Else
            Me.lblMovimiento.Left = Me.lblMovimiento.Left + 5
            Me.lblMovimiento.Top = Me.lblMovimiento.Top - 3
        End If
    End Sub

    Private Sub PrintGiftTicket(sender As Object, e As EventArgs) Handles cmdImpTicketRegalo.Click
        Dim ptDesplazamiento As Point = New Point((Me.ChildPanel.Left + 5), (Me.ChildPanel.Top + 25))
        Dim sizeAgrandar As Size = New Size((Me.ChildPanel.Width), (Me.ChildPanel.Height))
        ' The ticket number comes from the button's Tag.
        Dim frm As New Ticket.frmTicketRegalo(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, sizeAgrandar, ptDesplazamiento, AppGlobals.DocumentPrefix, CLng(Me.cmdImpTicketRegalo.Tag), True, _autoPrint)
        Dim resDlg As DialogResult = frm.ShowDialog
        frm.Dispose()
    End Sub

    Private Sub cmdOcultaDinDep_Click(sender As Object, e As EventArgs) Handles cmdOcultaDinDep.Click
        ' This checks the control itself, not its Tag.
        If IsNothing(txtnomCliente) = False Then
            LoadCustomer(CLng(txtnomCliente.Tag))
        End If
    End Sub

    ''' <summary>
    ''' Runs on every repaint and resets the background to transparent each time.
    ''' </summary>
    Private Sub MakeCustomerInfoTransparent(sender As Object, e As PaintEventArgs) Handles lblTopInfoClientes.Paint
        lblTopInfoClientes.BackColor = Drawing.Color.Transparent
    End Sub

    Private Sub MakeServiceInfoTransparent(sender As Object, e As PaintEventArgs) Handles lblTopInfoServ.Paint
        lblTopInfoServ.BackColor = Drawing.Color.Transparent
    End Sub

    Private Sub MakeProductInfoTransparent(sender As Object, e As PaintEventArgs) Handles lblTopInfoProductos.Paint
        lblTopInfoProductos.BackColor = Drawing.Color.Transparent
    End Sub

    Private Sub ReprintTicket(sender As Object, e As EventArgs) Handles cmdReimprimir.Click
        ' While frModificandoCerrada is shown, reprinting is blocked with a warning box.
        If frModificandoCerrada.Visible Then
            Dim resMsg As MsgBoxResult = MsgBox("", MsgBoxStyle.Exclamation, "")
        Else
            Dim frm As New Ticket.frmReimpresion(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix)
            Dim resDlg As DialogResult = frm.ShowDialog()
        End If
    End Sub

    Private Sub MoveScrollPanel(sender As Object, e As EventArgs) Handles tmrSinConexion.Tick
        ' _isLoadingData True moves the panel right by 2 px per tick, False moves it left.
        ' Direction flips when the right edge passes cmd_Salir's right edge or the left edge
        ' passes fr_SeparacionV's right edge. The panel does not move on the tick where it flips.
        If _isLoadingData And _activeOfflinePanel.Left + _activeOfflinePanel.Width > cmd_Salir.Left + cmd_Salir.Width Then
            _isLoadingData = False
        ElseIf _isLoadingData = False And _activeOfflinePanel.Left < fr_SeparacionV.Left + fr_SeparacionV.Width Then
            _isLoadingData = True
        Else
            Dim paso As Integer = 2
            If _isLoadingData = False Then
                paso = -paso
            End If
            _activeOfflinePanel.Left = _activeOfflinePanel.Left + paso
        End If
    End Sub

    Private Sub tmr_Promo_1_Tick(sender As Object, e As EventArgs) Handles tmr_Promo_1.Tick
        ' Refreshes lblHoras from _clockStart and _clockOffset on every tick.
        UpdateElapsedTime(_clockStart, _clockOffset, lblHoras)
    End Sub

#End Region
End Class
