' Handles the cash-register form's "top" report panel, the discount dialogs, sale checkout, the
' debt notice and the detail-row editor. Report and debt panels are moved by timers that shift
' them a fixed number of pixels per tick until they reach a bound, then stop. frTop.Tag holds the
' report category chosen on opening, which the refresh button reuses. Checkout validates the
' client, opens the payment dialog and fills the last-sale frame from its results.
' _closedSalePanel and _editingClosedSale are shared between ShowPaymentFrame and the
' tmrModificarVenta tick handler.
Imports Utilidades
Imports PanelTactil
Imports App

Partial Public Class frm_Caja
    Inherits Form

#Region "Top"
    Private Sub OnTopButtonClick(sender As Object, e As EventArgs) Handles cmd_TopClientes.Click, cmd_TopPacks.Click, cmd_TopProductos.Click, cmd_TopServicios.Click
        If frModificandoCerrada.Visible Then
            MsgBox(SIN_PERMISO_DE_ACCION, MsgBoxStyle.Exclamation, Principal.nomEmpresa)
            Exit Sub
        End If

        Dim cmd As Button = sender
        ' Only the start date is reset, to one year back; the end picker keeps whatever value it
        ' already had.
        dtpdesdeTop.Value = Date.Now.AddYears(-1)
        lblTopInfoServ.Visible = True
        lblTopInfoProductos.Visible = True
        lblTopInfoPacks.Visible = True
        lblTopInfoClientes.Visible = True

        ' All four info labels are stacked on one spot, and the one for the chosen category is
        ' hidden below, so only the others show there.
        lblTopInfoProductos.Location = lblTopInfoServ.Location : lblTopInfoPacks.Location = lblTopInfoServ.Location : lblTopInfoClientes.Location = lblTopInfoServ.Location

        ' Placing the top at ChildPanel.Height puts the panel just below the visible area; tmrTop
        ' then slides it up.
        frTop.Top = ChildPanel.Height 'Lo escondemos
        frTop.Left = frCliente.Left

        cmd_Ayuda.Visible = False : cmd_Salir.Visible = False
        frTop.Visible = True

        'Llenamos el grid segun la seleccion
        Select Case cmd.Name
            Case cmd_TopServicios.Name
                ' Each case also stores the category in frTop.Tag so ReloadTopReport can repeat
                ' the same query with new dates.
                AppGlobals.LoadReportGrid(AppGlobals.Connection, ProductosSqlSvr.TipoDato.SERVICIOS, dtpdesdeTop.Value, dtphastaTop.Value, gridTops) : frTop.Tag = ProductosSqlSvr.TipoDato.SERVICIOS : lblTopInfoServ.Visible = False
            Case cmd_TopProductos.Name
                AppGlobals.LoadReportGrid(AppGlobals.Connection, ProductosSqlSvr.TipoDato.PRODUCTOS, dtpdesdeTop.Value, dtphastaTop.Value, gridTops) : frTop.Tag = ProductosSqlSvr.TipoDato.PRODUCTOS : lblTopInfoProductos.Visible = False
            Case cmd_TopPacks.Name
                AppGlobals.LoadReportGrid(AppGlobals.Connection, ProductosSqlSvr.TipoDato.PACKS, dtpdesdeTop.Value, dtphastaTop.Value, gridTops) : frTop.Tag = ProductosSqlSvr.TipoDato.PACKS : lblTopInfoPacks.Visible = False
            Case cmd_TopClientes.Name
                AppGlobals.LoadReportGrid(AppGlobals.Connection, ProductosSqlSvr.TipoDato.CLIENTES, dtpdesdeTop.Value, dtphastaTop.Value, gridTops) : frTop.Tag = ProductosSqlSvr.TipoDato.CLIENTES : lblTopInfoClientes.Visible = False
        End Select

        tmrTop.Enabled = True
    End Sub

    Private Sub SlideTopPanelUp(sender As Object, e As EventArgs) Handles tmrTop.Tick
        ' The 20 px step can overshoot, so once Top is at or above frCliente.Top the timer stops
        ' and Top is snapped to it; e.g. from 600 to 110 it moves 25 times, reaching 100.
        If (frTop.Top > frCliente.Top) = False Then
            tmrTop.Enabled = False
            frTop.Top = frCliente.Top
        Else
            frTop.Top -= 20
        End If
    End Sub

    Private Sub cmdSalirTop_Click(sender As Object, e As EventArgs) Handles cmdSalirTop.Click
        ' Only cmd_Salir is restored here; cmd_Ayuda, hidden on opening, stays hidden.
        tmrTopBaja.Enabled = True : cmd_Salir.Visible = True
    End Sub

    Private Sub SlideTopPanelDown(sender As Object, e As EventArgs) Handles tmrTopBaja.Tick
        If (frTop.Top < ChildPanel.Height) = False Then
            tmrTopBaja.Enabled = False
            frTop.Top = ChildPanel.Height
        Else
            frTop.Top += 20
        End If
    End Sub

    Private Sub ReloadTopReport(sender As Object, e As EventArgs) Handles cmdActualizarTop.Click
        ' Relies on frTop.Tag having been set by OnTopButtonClick; the category is passed as its
        ' string form.
        AppGlobals.LoadReportGrid(AppGlobals.Connection, CStr(frTop.Tag), dtpdesdeTop.Value, dtphastaTop.Value, gridTops)
    End Sub
#End Region

#Region "Descuentos"
    Private Sub ApplyDiscountClick(sender As Object, e As EventArgs) Handles cmdDescuentoXPorcentaje.Click, cmdDescuentoXImporte.Click
        Dim c As Button = sender

        ' Half the gap between outer and client width gives one side border, e.g. 816 minus 800
        ' gives 8.
        Dim borde = CInt((Me.Width - ClientSize.Width) / 2)
        Dim puntoFrDescuento As New Point(borde + ChildPanel.Left + frCliente.Left,
                                            borde + ChildPanel.Top + frCliente.Top + 10)

        ' The height runs from frCliente's top down to the bottom of cmd_Salir, so the dialog
        ' covers that whole area.
        Dim tamFrDescuento As New Size(frCliente.Width, cmd_Salir.Top + cmd_Salir.Height - frCliente.Top)
        Dim titulo As String = "€"
        ' The same symbol serves as the dialog title and as the discount kind passed to
        ' AplicarDescuento.
        If c.Name = cmdDescuentoXPorcentaje.Name Then titulo = "%"
        Dim f As New frmDescuento(puntoFrDescuento, tamFrDescuento, c.Text, titulo)
        Dim res As DialogResult = f.ShowDialog()

        If res = DialogResult.OK Then
            Dim valor As Double = f.Valor
            AppGlobals.CurrentSale.AplicarDescuento(AppGlobals.Database, titulo, valor, grid_Detalles, CajaText_Pago)
        End If
    End Sub
#End Region
    Private Sub CheckoutSale(sender As Object, e As EventArgs) Handles cmdTerminarVentaCliente.Click, cmdTerminarVenta.Click, Button4.Click
        Dim resBoleta As Boolean = True
        If CajaText_Pago.Text.Length > 0 Then
            If AppGlobals.ModeText.ToLower() = VERDADERO Then
                ' Client validation only applies when the amount is negative; CDbl throws if the
                ' payment text is not numeric.
                If CDbl(CajaText_Pago.Text) >= 0 = False Then
                    Dim cli As Long = CLIENTE_MOSTRADOR
                    ' The counter-sale client is used when the tag is ObjectHolder.Instance,
                    ' otherwise the tag is converted to the client id.
                    If (txtnomCliente.Tag Is ObjectHolder.Instance) = False Then cli = CLng(txtnomCliente.Tag)
                    If cli = ID_NO_VALIDO Then MsgBox(NO_VALIDO_CLIENTE_EMPLEADO, , ObjectHolder.Instance) : resBoleta = False
                End If
            End If
        End If

        If resBoleta Then
            ' Nothing further happens unless the sale date passes ComprobarFechaVenta.
            If AppGlobals.CurrentSale.ComprobarFechaVenta(AppGlobals.Database, AppGlobals.DeviceId, dtpFechaVenta.Value) Then
                Dim aloc As New Point(ChildPanel.Left + BORDE_FORMULARIO, ChildPanel.Top + fr_SeparacionH1.Top + BORDE_FORMULARIO)
                Dim tamFrTerm As New Size(ChildPanel.Width, ChildPanel.Height - fr_SeparacionH1.Top)
                Dim mostrarCliente As Boolean = True
                If frInfoDinDep.Visible Then
                    ' The client is hidden in the payment dialog only while frInfoDinDep is
                    ' visible and cash is not yet closed.
                    If _isCashClosed = False Then mostrarCliente = False
                End If

                If AppGlobals.ViewerConnected Then AppGlobals.Viewer.MostrarTexto(AppGlobals.ViewerFirstLine, Caja_Nombre_Formulario, CajaText_Pago.Text)
                Dim f As New frmCobrar_Estetica(aloc, tamFrTerm, CajaText_Pago.Text, frCliente.Tag, mostrarCliente, dtpFechaVenta.Value, lbl_Empleado.Tag)
                Dim res = f.ShowDialog
                If res = DialogResult.OK Then
                    ' Keeps the label text up to one character past the colon and appends the
                    ' count, e.g. "Activas: 3" keeps "Activas: " then adds the new number.
                    cmd_VentasActivas.Text = cmd_VentasActivas.Text.Substring(0, cmd_VentasActivas.Text.IndexOf(":") + 2) & AppGlobals.CurrentSale.ObtenerCantidadVentasActivas(AppGlobals.Database) & ""
                    LimpiarPantalla()

                    Dim posUltimaVenta As New Point(grid_Detalles.Left + grid_Detalles.Width - fr_UltimaVenta.Width, cmd_Salir.Top - fr_UltimaVenta.Height)
                    ' The real invoice number is kept on the gift-ticket button for later
                    ' printing.
                    cmdImpTicketRegalo.Tag = f.NumFacturaReal
                    txtTotal.Text = FormatNumber(f.Total, AppGlobals.DecimalPlaces, TriState.UseDefault, TriState.False, TriState.UseDefault)
                    txtEntrega.Text = FormatNumber(f.Entrega, AppGlobals.DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    txtCambio.Text = FormatNumber(f.Devolucion, AppGlobals.DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    _autoPrint = f.FueBoleta
                    If f.FormaPago Is StringHolder.Instance Then
                        lblFormaPago.Text = FORMA_PAGO_DEFECTO
                    Else
                        lblFormaPago.Text = FORMA_PAGO & f.FormaPago
                    End If
                    fr_UltimaVenta.Location = posUltimaVenta
                    fr_UltimaVenta.Visible = True
                    lblUltimaFactura.Text = AppGlobals.CurrentSale.ObtenerUltimoNumFacReal(AppGlobals.Database)
                End If
                ' Set after any return from the payment dialog, OK or not, once the date check has
                ' passed.
                _isCashClosed = True
            End If
        End If
    End Sub

    Private Sub ShowDebtPanel(ByVal dinero As Double)
        lblNomClienteDeuda.Text = txtnomCliente.Text
        ' Negative amounts are shown in parentheses here.
        txtImporteDeuda.Text = FormatNumber(dinero, AppGlobals.DecimalPlaces, TriState.UseDefault, TriState.True, TriState.UseDefault)
        frDeuda.Top = fr_SeparacionH1.Top + fr_SeparacionH1.Height
        frDeuda.Left = fr_SeparacionV.Left + fr_SeparacionV.Width
        ' The first tick waits 10 ms; SlideDebtPanel then drops the interval to 1 ms.
        tmrfinDeuda.Interval = 10
        tmrfinDeuda.Enabled = True
        frDeuda.Visible = True
    End Sub

    Private Sub SlideDebtPanel(sender As Object, e As EventArgs) Handles tmrfinDeuda.Tick
        tmrfinDeuda.Interval = 1
        ' The panel moves right 10 px per tick until its left edge reaches the form width, then
        ' focus returns to the client box.
        If (frDeuda.Left < Me.Width) = False Then
            tmrfinDeuda.Enabled = False : txtnomCliente.Focus()
        Else
            frDeuda.Left += 10
        End If
    End Sub

    Private Sub OnDetailCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Detalles.CellClick
        ' A negative row index means a header click, which is ignored.
        If (e.RowIndex < 0) = False Then
            Dim borde = CInt((Me.Width - ClientSize.Width) / 2)
            Dim puntoLupa As New Point(borde, borde + ChildPanel.Top + grid_Detalles.Top + grid_Detalles.Height + 10)
            Dim tamLupa As New Size(ChildPanel.Width, Me.Height - puntoLupa.Y - 10)
            Dim f As New frmLupa(puntoLupa, tamLupa, grid_Detalles.Rows(e.RowIndex), CajaText_Pago)

            Dim res As DialogResult = f.ShowDialog
            If res = DialogResult.OK Then
                ' Rows are cleared one by one before the detail is reloaded from the database for
                ' CurrentSaleNumber.
                While grid_Detalles.Rows.Count > 0
                    grid_Detalles.Rows.RemoveAt(0)
                End While
                AppGlobals.CurrentSale.ObtenerDatosDetalle(AppGlobals.Database, AppGlobals.CurrentSaleNumber, grid_Detalles)
            End If
            txtnomCliente.Focus()
        End If
    End Sub

    Private Sub txtnomCliente_Click(sender As Object, e As EventArgs) Handles txtnomCliente.Click
        txtnomCliente.SelectAll()
    End Sub

    Private Sub AdjustSaleFrameLeft(sender As Object, e As EventArgs) Handles tmrModificarVenta.Tick
        ' The flag sets direction: when true the panel moves right until its right edge passes
        ' cmd_Salir's, when false it moves left until it is left of cmd_Ayuda, so it swings
        ' between those bounds while the timer runs.
        If _editingClosedSale And _closedSalePanel.Left + _closedSalePanel.Width > cmd_Salir.Left + cmd_Salir.Width Then
            _editingClosedSale = False
        ElseIf _editingClosedSale = False And _closedSalePanel.Left < cmd_Ayuda.Left Then
            _editingClosedSale = True
        Else
            Dim dif As Integer = BAJADA_DE_PANELES
            If _editingClosedSale = False Then
                dif = -dif
            End If
            _closedSalePanel.Left += dif
        End If
    End Sub

    Private Sub ShowPaymentFrame()
        frAbonoVenta.Top = cmd_Ayuda.Top + cmd_Ayuda.Height + BORDE_FORMULARIO
        frAbonoVenta.Left = cmd_Ayuda.Left
        frAbonoVenta.Visible = True

        ' The frame is handed to AdjustSaleFrameLeft through _closedSalePanel, starting with
        ' rightward motion.
        _closedSalePanel = frAbonoVenta
        _editingClosedSale = True
        tmrModificarVenta.Enabled = True
    End Sub
End Class
