' Handles the consumption, deposit, budget and customer-sheet buttons of the sales form, plus
' three timers that animate parts of it. Dialog handlers place a child form from the positions of
' this form's panels and show it. On OK they either pass an item to Venta or reload the current
' sale with LimpiarPantalla followed by MostrarVenta. App.AppGlobals.SaleMode is shared state:
' some handlers switch it only for the length of one Venta call, so that item is recorded under
' another mode.
Imports Utilidades
Imports Ticket

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub ShowDepositDialog(sender As Object, e As EventArgs) Handles cmdAddNuevoDeposito.Click
        ' The dialog sits 1100 px to the right of the customer frame. It is as wide as that frame
        ' and reaches from the frame's top down to the bottom of cmd_Salir.
        Dim ubic As New Point(ChildPanel.Left + frCliente.Left + 1100, ChildPanel.Top + frCliente.Top + 4)
        Dim tam As New Size(frCliente.Width, cmd_Salir.Top + cmd_Salir.Height - frCliente.Top)
        Dim datos As New frmImporteDinDep(ubic, tam, True)
        Dim compl_dinDep As DialogResult = datos.ShowDialog()
        If compl_dinDep = Windows.Forms.DialogResult.OK Then
            Dim codCliente_dinDep As Long = txtnomCliente.Tag
            ' The deposit item is built from the amount typed in the dialog. SaleMode is set to
            ' Gastos_fijos only around Venta, so the item is recorded under that mode. Afterwards
            ' the mode is set to Ventas_Propias, not to whatever value it held before.
            Dim item As App.AppGlobals.ItemRecord = App.AppGlobals.DebtService.CrearItemDinDeposito(datos.Valor)
            App.AppGlobals.SaleMode = Constantes.Gastos_fijos
            Me.Venta(item)
            App.AppGlobals.SaleMode = Constantes.Ventas_Propias
            lblinfoTarjetaRegalo.Visible = False
            Label22.Visible = True
            Me.CashDepositCustomerLabel.Text = txtnomCliente.Text
            Me.frInfoDinDep.Location = Me.fr_ItemsTactil.Location
            Me.frInfoDinDep.Visible = True
            ' The finish-deposit frame is anchored under grid_Detalles at the grid's left edge. It
            ' then stretches to the bottom-right corner of ChildPanel, since its height and width
            ' are ChildPanel's size minus its own top and left.
            Me.frTerminarIngresoDeposito.Top = Me.grid_Detalles.Top + Me.grid_Detalles.Height
            Me.frTerminarIngresoDeposito.Left = Me.grid_Detalles.Left
            Me.frTerminarIngresoDeposito.Height = Me.ChildPanel.Height - Me.frTerminarIngresoDeposito.Top
            Me.frTerminarIngresoDeposito.Width = Me.ChildPanel.Width - Me.frTerminarIngresoDeposito.Left
            Me.frTerminarIngresoDeposito.BackColor = Me.ChildPanel.BackColor
            Me.frTerminarIngresoDeposito.Visible = True

            Me.frCliente.Visible = False
            cmdFichaTecnica.Visible = False
            btnObsPieTRegalo.Visible = False
        End If
    End Sub


    Private Sub AdjustConsumoButtonHeight(sender As Object, e As EventArgs) Handles tmrHistorialConsumo.Tick
        ' Each tick adds 1 px of height until the button's bottom passes the top of
        ' cmdHistXFechas. It is then clamped and the timer stops. Example: Top 100, Height 59,
        ' cmdHistXFechas.Top 160: the bottom is 159, so Height becomes 60. At 160 it becomes 61.
        ' The next tick sees 161 > 160, sets Height to 60 and disables the timer.
        If Me.cmd_Consumo.Top + Me.cmd_Consumo.Height > Me.cmdHistXFechas.Top Then
            Me.cmd_Consumo.Height = Me.cmdHistXFechas.Top - Me.cmd_Consumo.Top
            tmrHistorialConsumo.Enabled = False
        Else
            Me.cmd_Consumo.Height = Me.cmd_Consumo.Height + 1
        End If
    End Sub

    Private Sub OpenCustomerHistory(sender As Object, e As EventArgs) Handles cmdHistXFechas.Click
        Dim datos As App.AppGlobals.PersonRecord = Me.lbl_Empleado.Tag
        Dim formhist As New Clientes.frmHistorial(App.AppGlobals.Connection, App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, App.AppGlobals.FormResizer, App.AppGlobals.DocumentPrefix, App.AppGlobals.CurrentUser, App.AppGlobals.InsertFlag, datos.Code, CLng(Me.txtnomCliente.Tag))
        formhist.Show()
        ' This shrinks cmd_Consumo back to the height of cmd_Observaciones, undoing the growth
        ' driven by tmrHistorialConsumo.
        Me.cmd_Consumo.Height = Me.cmd_Observaciones.Height
    End Sub

    Private Sub OpenHairstyleCatalog(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frm As New frmCatalogoPeinados
        frm.Show()
    End Sub

    Private Sub SlideInfoConsumos(sender As Object, e As EventArgs) Handles tmrMovInfoConsumo.Tick
        ' The interval is forced to 1 ms on every tick. Each tick moves the panel 1 px left. It
        ' stops on the first tick that finds Left below the form width. Example: width 1920, Left
        ' 1921 moves to 1920, then 1919, and the next tick stops the timer.
        tmrMovInfoConsumo.Interval = 1
        If Me.frInfoConsumos.Left < Me.Width Then
            tmrMovInfoConsumo.Enabled = False
        Else
            Me.frInfoConsumos.Left = Me.frInfoConsumos.Left - 1
        End If
    End Sub

    Private Sub ShowConsumosForBonus(sender As Object, e As EventArgs) Handles cmdConsumoBonos.Click
        ' The dialog is placed 10 px right of the vertical separator and 10 px below the first
        ' horizontal separator. It is sized to the rest of ChildPanel from those separators. The
        ' two pack handlers below use the same layout.
        Dim ubic As New Point(Me.ChildPanel.Left + Me.fr_SeparacionV.Left + Me.fr_SeparacionV.Width + 10, Me.ChildPanel.Top + Me.fr_SeparacionH1.Top + Me.fr_SeparacionH1.Height + 10)
        Dim tam As New Size(Me.ChildPanel.Width - (Me.fr_SeparacionV.Left + Me.fr_SeparacionV.Width), Me.ChildPanel.Height - (Me.fr_SeparacionH1.Top + Me.fr_SeparacionH1.Height))
        Dim IC As New frmInfoConsumos(ubic, tam, MensajesVarios.Consumos_Bonos, txtnomCliente.Tag, txtnomCliente.Text, ACCS.SimboloMoneda, Me.grid_Detalles, Me.CajaText_Pago)
        Dim res As DialogResult = IC.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            ' The current SaleMode is saved so it can be restored after Venta. A TipoBono that is
            ' neither Consumo nor Ingreso leaves item as Nothing, so nothing is sold and the mode
            ' is restored unchanged.
            Dim perdida As String = App.AppGlobals.SaleMode
            Dim item As App.AppGlobals.ItemRecord = Nothing
            If IC.TipoBono = Consumo Then
                App.AppGlobals.SaleMode = Consumos_propios
                item = App.AppGlobals.DebtService.ObtenerItemXCodigo(App.AppGlobals.Database, IC.Valor, Todo)
            ElseIf IC.TipoBono = Ingreso Then
                App.AppGlobals.SaleMode = Obsequios_recibidos
                item = App.AppGlobals.DebtService.ObtenerItemXCodigo(App.AppGlobals.Database, IC.Valor, Bono)
            End If
            If item IsNot Nothing Then Me.Venta(item)
            App.AppGlobals.SaleMode = perdida
        End If
    End Sub

    Private Sub cmdConsumoPackSpa_Click(sender As Object, e As EventArgs) Handles cmdConsumoPackSpa.Click
        Dim ubic As New Point(Me.ChildPanel.Left + Me.fr_SeparacionV.Left + Me.fr_SeparacionV.Width + 10, Me.ChildPanel.Top + Me.fr_SeparacionH1.Top + Me.fr_SeparacionH1.Height + 10)
        Dim tam As New Size(Me.ChildPanel.Width - (Me.fr_SeparacionV.Left + Me.fr_SeparacionV.Width), Me.ChildPanel.Height - (Me.fr_SeparacionH1.Top + Me.fr_SeparacionH1.Height))
        Dim IC As New frmInfoConsumos(ubic, tam, MensajesVarios.Dar_Consumo_PackSpa, txtnomCliente.Tag, txtnomCliente.Text, ACCS.SimboloMoneda, Me.grid_Detalles, Me.CajaText_Pago)
        Dim res As DialogResult = IC.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            ' The sale number is read before LimpiarPantalla, so MostrarVenta reloads the sale
            ' that was on screen when the dialog closed.
            Dim cod_clie As Long = App.AppGlobals.CurrentSaleNumber
            Me.LimpiarPantalla()
            Me.MostrarVenta(cod_clie)
        End If
    End Sub

    Private Sub cmdConsumoPackServ_Click(sender As Object, e As EventArgs) Handles cmdConsumoPackServ.Click
        Dim ubic As New Point(Me.ChildPanel.Left + Me.fr_SeparacionV.Left + Me.fr_SeparacionV.Width + 10, Me.ChildPanel.Top + Me.fr_SeparacionH1.Top + Me.fr_SeparacionH1.Height + 10)
        Dim tam As New Size(Me.ChildPanel.Width - (Me.fr_SeparacionV.Left + Me.fr_SeparacionV.Width), Me.ChildPanel.Height - (Me.fr_SeparacionH1.Top + Me.fr_SeparacionH1.Height))
        ' This matches the pack-spa handler except for the dialog message, Dar_Consumo_Bono.
        Dim IC As New frmInfoConsumos(ubic, tam, MensajesVarios.Dar_Consumo_Bono, txtnomCliente.Tag, txtnomCliente.Text, ACCS.SimboloMoneda, Me.grid_Detalles, Me.CajaText_Pago)
        Dim res As DialogResult = IC.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            Dim cod_clie As Long = App.AppGlobals.CurrentSaleNumber
            Me.LimpiarPantalla()
            Me.MostrarVenta(cod_clie)
        End If
    End Sub

    Private Sub BlinkConsumosPanel(sender As Object, e As EventArgs) Handles tmrParpadeoInfoConsumos.Tick
        ' While the counter is 1 or less, each tick swaps the panel between the grandchild colour
        ' and the bar colour and adds one to the counter. Once the counter is above 1, every tick
        ' sets the grandchild colour, and the timer stays enabled.
        If Me._blinkTicks > 1 Then
            Me.frInfoConsumos.BackColor = _colorizer.ObtenercolorNieto
            Me.tmrParpadeoInfoConsumos.Enabled = True
        Else
            If Me.frInfoConsumos.BackColor = _colorizer.ObtenercolorNieto Then
                Me.frInfoConsumos.BackColor = Me._colorizer.ObtenerColor_Barras
            Else
                Me.frInfoConsumos.BackColor = Me._colorizer.ObtenercolorNieto
            End If
            Me._blinkTicks = Me._blinkTicks + 1
        End If
    End Sub

    Private Sub ShowDebtorClients(sender As Object, e As EventArgs) Handles cmdClientesDeuda.Click
        ' The debtor list is obtained through Instance rather than New. It receives the customer
        ' code held in txtnomCliente.Tag and is shown modally.
        Dim Deudas As ClientesConDeuda.frmClientesConDeuda = ClientesConDeuda.frmClientesConDeuda.Instance(App.AppGlobals.Connection,
                                                                                             App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, App.AppGlobals.FormResizer,
                                                                                             App.AppGlobals.DocumentPrefix,
                                                                                             CLng(Me.txtnomCliente.Tag))
        Dim res As DialogResult = Deudas.ShowDialog()
    End Sub

    Private Sub PaintTransparentSections(sender As Object, e As PaintEventArgs) Handles fr_ItemsTactil.Paint, Panel1.Paint, panelSecciones.Paint
        ' Sender is late-bound, so BackColor and Name are resolved at run time. Painting
        ' fr_ItemsTactil also makes panelSecciones transparent.
        sender.BackColor = Drawing.Color.Transparent
        If sender.Name = "fr_ItemsTactil" Then
            Me.panelSecciones.BackColor = Drawing.Color.Transparent
        End If
    End Sub

    Private Sub HandleEmptyPaint(sender As Object, e As PaintEventArgs) Handles ChildPanel.Paint, fr_Hijo.Paint

    End Sub

    Private Sub OpenCustomerMain(sender As Object, e As EventArgs) Handles cmdVerFichaCliente.Click
        ' A visible frModificandoCerrada marks that a closed sale is being edited. In that case
        ' only a warning is shown and the customer sheet is not opened.
        If Me.frModificandoCerrada.Visible Then
            Dim res As MsgBoxResult = MsgBox(Idioma.msg_NoModVtaCerrada, MsgBoxStyle.Exclamation, Idioma.msg_AttencionTitulo)
        Else
            Dim FichaCli As Clientes.frm_Principal = Clientes.frm_Principal.Instance(App.AppGlobals.Connection,
                                                                                 App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, App.AppGlobals.FormResizer,
                                                                                 App.AppGlobals.DocumentPrefix,
                                                                                 CLng(Me.txtnomCliente.Tag))
            FichaCli.Show()
        End If
    End Sub

    Private Sub cmdGenPresupuesto_Click(sender As Object, e As EventArgs) Handles cmdGenPresupuesto.Click
        App.AppGlobals.SetRecordEnabled(App.AppGlobals.CurrentSaleNumber)
        App.AppGlobals.SetRecordDisabled(App.AppGlobals.CurrentSaleNumber)
        Dim ubic As Point
        ' Width and height are divided by 3 and then offset by fixed amounts. Example: a 1920 ×
        ' 1080 form gives the point (640 − 630, 360 − 480) = (10, −120) for a 1260 × 800 window.
        ubic = New Point(Me.Width / 3 - 630, Me.Height / 3 - 480)
        Dim tam As Size
        tam = New Size(1260, 800)
        ' The secondary connection is opened before ImprimirFactura receives it. It is closed only
        ' after CrearPresupuesto and LimpiarPantalla have run.
        App.AppGlobals.SecondaryConnection.Open()
        Dim factura As New ImprimirFactura(App.AppGlobals.Connection, App.AppGlobals.SecondaryConnection, ubic, tam, _colorizer, App.AppGlobals.FormResizer, App.AppGlobals.DocumentPrefix, "")
        factura.CrearPresupuesto(App.AppGlobals.CurrentSaleNumber)
        Me.LimpiarPantalla()

        App.AppGlobals.SecondaryConnection.Close()
    End Sub

    Private Sub OpenPetsOrTechSheet(sender As Object, e As EventArgs) Handles cmdFichaTecnica.Click
        ' This uses the same closed-sale guard as OpenCustomerMain.
        If Me.frModificandoCerrada.Visible Then
            Dim res As MsgBoxResult = MsgBox(Idioma.msg_NoModVtaCerrada, MsgBoxStyle.Exclamation, Idioma.msg_AttencionTitulo)
        Else
            ' Spanish or an empty language code opens the pet sheet, and any other language opens
            ' FichaTecnica. Both branches expect lbl_Empleado.Tag to hold a PersonRecord and
            ' txtnomCliente.Tag to convert to Long.
            If App.AppGlobals.LanguageCode = Idiomas.Espaniol Or App.AppGlobals.LanguageCode = "" Or App.AppGlobals.LanguageCode = "" Then
                Dim empl As App.AppGlobals.PersonRecord = Me.lbl_Empleado.Tag
                Dim fichaCli As Mascotas.frm_Principal = Mascotas.frm_Principal.Instance(App.AppGlobals.Connection,
                                                                                     App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, App.AppGlobals.FormResizer,
                                                                                     App.AppGlobals.DocumentPrefix,
                                                                                     CLng(Me.txtnomCliente.Tag), CLng(empl.Code))
                fichaCli.Show()
            Else
                Dim empl As App.AppGlobals.PersonRecord = Me.lbl_Empleado.Tag
                Dim fichaCli As FichaTecnica.frmPrincipal = FichaTecnica.frmPrincipal.Instance(App.AppGlobals.Connection,
                                                                                     App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, App.AppGlobals.FormResizer,
                                                                                     App.AppGlobals.DocumentPrefix,
                                                                                     CLng(Me.txtnomCliente.Tag), CLng(empl.Code))
                fichaCli.Show()
            End If
        End If
    End Sub


End Class
