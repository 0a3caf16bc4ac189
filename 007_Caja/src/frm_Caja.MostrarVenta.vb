' Handles the cash-register form's sale screen: switching to another open sale, starting a new
' one, clearing the screen, and loading a stored sale's header, detail lines, customer and
' closed-sale state into the controls. ActiveSalesButtonClick and NewSaleButtonClick do nothing
' but show a message while frModificandoCerrada is visible; otherwise they call
' actualizarDetallesVenta_modificarNumClientes and then LimpiarPantalla before showing another
' sale. LimpiarPantalla resets AppGlobals.CurrentSaleNumber and CreditedSaleNumber, and
' MostrarVenta sets them again and passes CurrentSaleNumber to every AppGlobals.CurrentSale query.
' Grid row additions and date changes then adjust button visibility and a panel colour.
Imports App

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens frmVentasActivas as a modal dialog placed over the part of ChildPanel to the right of
    ''' fr_SeparacionV and below fr_SeparacionH1, and loads whichever sale it returns.
    ''' </summary>
    Private Sub ActiveSalesButtonClick(sender As Object, e As EventArgs) Handles cmd_VentasActivas.Click
        ' LocucionVoz1's visibility is set from one stored flag here and from another at the end,
        ' on both branches of the If.
        LocucionVoz1.Visible = EmbeddedData.ReadInt32(42356) <> 0

        If frModificandoCerrada.Visible Then
            MsgBox(StringTable.GetString(77794), CType(EmbeddedData.ReadInt32(42360), MsgBoxStyle), StringTable.GetString(72718))

        Else
            ' Border thickness comes from the gap between the window width and its client width
            ' divided by a stored divisor; CInt rounds the quotient to a whole pixel.
            Dim borde As Integer = CInt((Width - ClientSize.Width) / EmbeddedData.ReadDouble(42364))

            ' The screen-relative origin is the border plus ChildPanel's offset plus the right
            ' edge of fr_SeparacionV horizontally, or the bottom edge of fr_SeparacionH1 plus a
            ' stored gap vertically.
            Dim medidasHijo As New Point(borde + ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width,
                                         borde + ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + EmbeddedData.ReadInt32(42372))

            ' The size is whatever remains of ChildPanel past those separators, with a stored
            ' amount also taken off the height.
            Dim medidasFrame As New Size(ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width),
                                         ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height) - EmbeddedData.ReadInt32(42376))

            Dim fr_Ventas As frmVentasActivas = New frmVentasActivas(medidasHijo, medidasFrame, lbl_Empleado.Tag)

            Dim clickAlgunBoton As Windows.Forms.DialogResult
            clickAlgunBoton = fr_Ventas.ShowDialog

            ' The chosen sale is loaded only when the dialog result equals the stored value, and
            ' Valor is read before the Dispose call below.
            If clickAlgunBoton = EmbeddedData.ReadInt32(42380) Then
                AppGlobals.actualizarDetallesVenta_modificarNumClientes()
                LimpiarPantalla()
                MostrarVenta(fr_Ventas.Valor)
            End If
            ' Forms shown with ShowDialog are not disposed when they close, so this releases it on
            ' every path.
            fr_Ventas.Dispose()

            ' Runs whether or not a sale was chosen, so the caption's count reflects sales opened
            ' or closed in the dialog: the text up to the marker string (plus a stored offset) is
            ' kept, then the fresh count and a suffix are appended.
            cmd_VentasActivas.Text = cmd_VentasActivas.Text.Substring(EmbeddedData.ReadInt32(42384), cmd_VentasActivas.Text.IndexOf(StringTable.GetString(78809)) + EmbeddedData.ReadInt32(42388)) &
                                     AppGlobals.CurrentSale.ObtenerCantidadVentasActivas(AppGlobals.Database) & StringTable.GetString(60838)

            txtnomCliente.Focus()

        End If

        LocucionVoz1.Visible = EmbeddedData.ReadInt32(42392) <> 0

    End Sub

    Private Sub NewSaleButtonClick(sender As Object, e As EventArgs) Handles cmdNuevaVenta.Click

        If frModificandoCerrada.Visible Then
            MsgBox(StringTable.GetString(77794), CType(EmbeddedData.ReadInt32(42396), MsgBoxStyle), StringTable.GetString(72718))

        Else
            AppGlobals.actualizarDetallesVenta_modificarNumClientes()
            LimpiarPantalla()
            ' The employee is asked for only after the screen is cleared, so the new sale starts
            ' with no current sale number.
            PromptForEmployee()
        End If

    End Sub

    Public Sub LimpiarPantalla()

        'Borro detalles
        While grid_Detalles.Rows.Count > EmbeddedData.ReadInt32(42404)
            ' Removes the row at a stored index while the row count exceeds a stored threshold;
            ' each removal lowers the count, so the loop ends.
            grid_Detalles.Rows.RemoveAt(EmbeddedData.ReadInt32(42400))
        End While

        ' The Tag holds the numeric amount and the Text its formatted form;
        ' AppGlobals.DecimalPlaces is passed as the number of decimal digits.
        CajaText_Pago.Text = FormatNumber(EmbeddedData.ReadInt32(42408), AppGlobals.DecimalPlaces, CType(EmbeddedData.ReadInt32(42412), TriState), CType(EmbeddedData.ReadInt32(42416), TriState), CType(EmbeddedData.ReadInt32(42420), TriState))
        ' Tag is reset separately from Text; MostrarVenta later writes both from ImportePagado.
        CajaText_Pago.Tag = EmbeddedData.ReadInt32(42424)
        txtnomCliente.Text = ""
        ' frCliente.Tag is set to the shared ObjectHolder.Instance rather than to a per-customer
        ' object.
        frCliente.Tag = ObjectHolder.Instance
        txtnomCliente.Tag = EmbeddedData.ReadInt32(42428)
        cmdVerFichaCliente.Visible = EmbeddedData.ReadInt32(42432) <> 0
        frCliente.Visible = EmbeddedData.ReadInt32(42436) <> 0
        cmdFichaTecnica.Visible = EmbeddedData.ReadInt32(42440) <> 0
        frDindep.Visible = EmbeddedData.ReadInt32(42444) <> 0
        frInfoConsumos.Visible = EmbeddedData.ReadInt32(42448) <> 0
        frDescuento.Visible = EmbeddedData.ReadInt32(42452) <> 0
        cmdOcultaDinDep.Visible = EmbeddedData.ReadInt32(42456) <> 0
        ' MostrarVenta keeps the shown sale's number in CurrentSaleNumber and queries by it, so
        ' resetting it here detaches the screen from that sale.
        AppGlobals.CurrentSaleNumber = EmbeddedData.ReadInt32(42460)
        AppGlobals.CreditedSaleNumber = EmbeddedData.ReadInt32(42464)
        ct_buscar_n.Text = ""
        ct_buscar_c.Text = ""
        ' Calls the category handler directly with cmdServicios, as if that button had been
        ' clicked.
        CategoryButton_Click(cmdServicios, EventArgsHolder.Instance)
        cmdTerminarVenta.Visible = EmbeddedData.ReadInt32(42468) <> 0
        cmdDescuentoXImporte.Visible = EmbeddedData.ReadInt32(42472) <> 0
        cmdDescuentoXPorcentaje.Visible = EmbeddedData.ReadInt32(42476) <> 0

        'fecha
        If AppGlobals.TicketBaiActive Then
            ' Both branches set today's date; they differ only in Enabled, which under
            ' TicketBaiActive comes from a fixed flag and otherwise from SaleDateEditable compared
            ' as 1 or 0 with a stored value.
            dtpFechaVenta.Value = Date.Now
            dtpFechaVenta.Enabled = EmbeddedData.ReadInt32(42480) <> 0
        Else
            dtpFechaVenta.Value = Date.Now
            dtpFechaVenta.Enabled = (If(AppGlobals.SaleDateEditable, 1, 0) = EmbeddedData.ReadInt32(42484))
        End If

        cmd_Borrar.Visible = EmbeddedData.ReadInt32(42488) <> 0

        ' The two click handlers test frModificandoCerrada.Visible, so the value set here decides
        ' whether they act.
        frModificandoCerrada.Visible = EmbeddedData.ReadInt32(42492) <> 0
        frAbonoVenta.Visible = EmbeddedData.ReadInt32(42496) <> 0
        tmrModificarVenta.Enabled = EmbeddedData.ReadInt32(42500) <> 0

        frInfoDinDep.Visible = EmbeddedData.ReadInt32(42504) <> 0
        frTerminarIngresoDeposito.Visible = EmbeddedData.ReadInt32(42508) <> 0

        ' The external viewer text is updated only while it is connected.
        If AppGlobals.ViewerConnected Then
            AppGlobals.Viewer.MostrarTexto(AppGlobals.ViewerFirstLine, StringTable.GetString(73223))
        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the number exceeds a stored threshold; in that case CurrentSaleNumber
    ''' and the controls keep their previous state.
    ''' </summary>
    Public Sub MostrarVenta(numVentaMostrar As Long)

        If numVentaMostrar > EmbeddedData.ReadInt32(42512) Then

            AppGlobals.CurrentSaleNumber = numVentaMostrar
            AppGlobals.CreditedSaleNumber = EmbeddedData.ReadInt32(42516)

            ' These defaults are passed to ObtenerDatosCabecera, and whatever values they hold
            ' afterwards fill the payment, customer and date controls.
            Dim Establecimiento As String = CStr(EmbeddedData.ReadInt32(42520))
            Dim cliente As AppGlobals.PersonRecord = Nothing
            Dim FormaPago As String = CStr(EmbeddedData.ReadInt32(42524))
            Dim ImportePagado As Double = EmbeddedData.ReadDouble(42528)
            Dim fechaVenta As Date = Date.Now

            '-conseguimos los datos de la cabecera de la venta numVentaMostrar
            AppGlobals.CurrentSale.ObtenerDatosCabecera(AppGlobals.Database, AppGlobals.CurrentSaleNumber, cliente, FormaPago, fechaVenta, ImportePagado)
            '-conseguimos los datos de los detalles de la cabecera numVentaMostrar
            AppGlobals.CurrentSale.ObtenerDatosDetalle(AppGlobals.Database, AppGlobals.CurrentSaleNumber, grid_Detalles)

            ' When the grid has enough rows, the row a stored distance from the end is selected.
            If grid_Detalles.Rows.Count > EmbeddedData.ReadInt32(42536) Then
                grid_Detalles.Rows(grid_Detalles.Rows.Count - EmbeddedData.ReadInt32(42540)).Selected = EmbeddedData.ReadInt32(42544) <> 0
            End If

            CajaText_Pago.Tag = ImportePagado
            CajaText_Pago.Text = FormatNumber(ImportePagado, AppGlobals.DecimalPlaces, CType(EmbeddedData.ReadInt32(42548), TriState), CType(EmbeddedData.ReadInt32(42552), TriState), CType(EmbeddedData.ReadInt32(42556), TriState))

            RellenarInfoCliente(cliente)

            ' CLng raises an InvalidCastException if FormaPago does not hold a numeric string.
            LoadCustomer(CLng(FormaPago))

            AppGlobals.rellenarTConsumosCliente(CStr(AppGlobals.CurrentSaleNumber))

            ' This Enabled value can be overridden later in the closed-sale branch by the ModeText
            ' check.
            dtpFechaVenta.Enabled = (If(AppGlobals.SaleDateEditable, 1, 0) = EmbeddedData.ReadInt32(42560))

            ' With TicketBaiActive the date is always today; otherwise the sale's stored date is
            ' shown.
            If AppGlobals.TicketBaiActive Then
                dtpFechaVenta.Value = Date.Now

            Else
                dtpFechaVenta.Value = fechaVenta
            End If

            Dim numVentaCerrada As Long = EmbeddedData.ReadInt32(42564)

            If AppGlobals.CurrentSale.VentaYaCerrada(AppGlobals.Database, AppGlobals.CurrentSaleNumber, numVentaCerrada, EmbeddedData.ReadInt32(42568) <> 0) Then
                'venta cerrada

                frModificandoCerrada.Top = cmdTarjetaRegalo.Top + cmdTarjetaRegalo.Height + EmbeddedData.ReadInt32(42572)
                frModificandoCerrada.Left = cmdTarjetaRegalo.Left
                frModificandoCerrada.Visible = EmbeddedData.ReadInt32(42576) <> 0

                ' The panel and a flag are kept in form fields alongside the timer state for the
                ' closed sale being edited.
                _closedSalePanel = frModificandoCerrada
                _editingClosedSale = EmbeddedData.ReadInt32(42580) <> 0
                tmrModificarVenta.Enabled = EmbeddedData.ReadInt32(42584) <> 0

                Dim FormaPagoModificado As Long = EmbeddedData.ReadInt32(42588)
                ' The closed sale's date replaces the header date set above; TicketBaiActive is
                ' checked again afterwards so it still forces today.
                dtpFechaVenta.Value = AppGlobals.CurrentSale.obtenerFechaVentaYaCerrada_ConFormaPago(AppGlobals.Database, AppGlobals.CurrentSaleNumber, numVentaCerrada, FormaPagoModificado)

                If AppGlobals.TicketBaiActive Then
                    dtpFechaVenta.Value = Date.Now
                End If

                cmd_Borrar.Visible = EmbeddedData.ReadInt32(42592) <> 0

                txtNumeroMod.Text = numVentaCerrada
                ' Shows the date after the TicketBaiActive override, so with TicketBai it shows
                ' today rather than the closed sale's date.
                txtFechaMod.Text = dtpFechaVenta.Value

                ' The payment description is looked up only above a stored threshold; otherwise
                ' txtFPagoMod keeps its earlier text.
                If FormaPagoModificado > EmbeddedData.ReadInt32(42596) Then txtFPagoMod.Text = AppGlobals.GetFieldByKey(AppGlobals.Database, FormaPagoModificado)

                ' Only ModeText is lowercased, so the comparison relies on the table string
                ' already being lowercase.
                If AppGlobals.ModeText.ToLower() = StringTable.GetString(25898) Then
                    dtpFechaVenta.Enabled = EmbeddedData.ReadInt32(42608) <> 0
                End If

            Else

                frModificandoCerrada.Visible = EmbeddedData.ReadInt32(42612) <> 0
                cmd_Borrar.Visible = EmbeddedData.ReadInt32(42616) <> 0
            End If

            frDindep.Visible = EmbeddedData.ReadInt32(42620) <> 0

        End If

    End Sub

    Private Sub DetailsGridRowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grid_Detalles.RowsAdded

        If frCliente.Visible Then
            cmdTerminarVentaCliente.Visible = EmbeddedData.ReadInt32(42624) <> 0
            ' cmdGenPresupuesto is changed only when the LanguageCode test matches the stored
            ' value; otherwise it keeps its current visibility.
            If If(AppGlobals.LanguageCode.Contains(StringTable.GetString(38791)), 1, 0) = EmbeddedData.ReadInt32(42628) Then
                cmdGenPresupuesto.Visible = EmbeddedData.ReadInt32(42632) <> 0
            End If

            cmdTerminarVenta.Visible = EmbeddedData.ReadInt32(42636) <> 0

        Else
            cmdTerminarVentaCliente.Visible = EmbeddedData.ReadInt32(42640) <> 0
            cmdGenPresupuesto.Visible = EmbeddedData.ReadInt32(42644) <> 0
            cmdTerminarVenta.Visible = EmbeddedData.ReadInt32(42648) <> 0

        End If

        cmdDescuentoXImporte.Visible = EmbeddedData.ReadInt32(42652) <> 0
        cmdDescuentoXPorcentaje.Visible = EmbeddedData.ReadInt32(42656) <> 0

        cmd_Borrar.Visible = EmbeddedData.ReadInt32(42660) <> 0
        cmdTarjetaRegalo.Visible = EmbeddedData.ReadInt32(42664) <> 0

    End Sub

    Private Sub SaleDateValueChanged(sender As Object, e As EventArgs) Handles dtpFechaVenta.ValueChanged
        ' Compares calendar dates only, so today at any time gets HighlightColor and any other day
        ' gets SelectionColor. This fires whenever LimpiarPantalla or MostrarVenta change the
        ' value.
        If dtpFechaVenta.Value.Date <> Date.Now.Date Then
            Panel2.BackColor = AppGlobals.SelectionColor
        Else
            Panel2.BackColor = AppGlobals.HighlightColor
        End If
    End Sub

    Private Sub OpenCashDrawerClick(sender As Object, e As EventArgs) Handles cmd_Cajetin.Click
        ' Passes both the database and the connection object to AbrirCajetin on the current sale.
        AppGlobals.CurrentSale.AbrirCajetin(AppGlobals.Database, AppGlobals.Connection)
    End Sub

End Class
