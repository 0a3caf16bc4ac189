' Loads a chosen customer into the cash-register form and handles editing of that customer's
' observations. LoadCustomer reads the customer row and builds a CustomerRecord. It fills the name
' box and the observations and consumption grids, then calls DineroDeposito, MostrarPanelPacks and
' MostrarDescuentoFichaCliente to set up the side panels. It also shows any pending debt and
' reveals the sale-finishing buttons. The customer code kept in txtnomCliente.Tag is what the
' observation save handler later uses to update and reload the grid. While frModificandoCerrada is
' visible, the agenda and edit actions refuse to run.
Imports App

Partial Public Class frm_Caja
    Inherits Form

    ''' <summary>
    ''' Opening the agenda is blocked while a completed sale is being modified, showing the same
    ''' warning as the observation editor.
    ''' </summary>
    Private Sub cmd_Agenda_Click(sender As Object, e As EventArgs) Handles cmd_Agenda.Click
        If frModificandoCerrada.Visible Then
            MsgBox(ModificandoVentaRealizada, MsgBoxStyle.Exclamation, IngresoDatos)
            Exit Sub
        End If
        AppGlobals.ShowAgendaForm(AppGlobals.Connection)
    End Sub


    Private Sub LoadCustomer(ByVal codCliente As Long)
        ' The code is a Long, so only digits are appended to the query text. The reader is closed
        ' at the end whether or not a row was found; with no row, the form is left unchanged.
        Dim drd As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(SQLClientesSelectCod & codCliente)
        If drd.Read Then
            ' Null discount columns become 0 before the record is built, so the discount and
            ' consumption values never start from DBNull.
            Dim infCliente As New AppGlobals.CustomerRecord(AppGlobals.Connection, AppGlobals.Database, codCliente, CStr(drd.Item("pc_nombre")), CStr(drd.Item("pc_apellidos")), CStr(drd.Item("pc_campo_cliente")), drd.Item("pc_tienedeposito"), IIf(IsDBNull(drd.Item("pn_descuento")) = True, 0, drd.Item("pn_descuento")), IIf(IsDBNull(drd.Item("porcdescuentofichcliente")) = True, 0, drd.Item("porcdescuentofichcliente")))

            Me.txtnomCliente.Text = drd.Item("pc_nombre") & " " & drd.Item("pc_apellidos")
            ' The Tag keeps the numeric code next to the displayed name; SaveObservation_Click
            ' reads it back to update and reload this customer's observations.
            Me.txtnomCliente.Tag = codCliente

            '' ''muestra en caja los depositos existentes para el cliente seleccionado
            DineroDeposito(infCliente)

            '' ''muestra las observaciones existentes para el cliente seleccionado
            cmd_Observaciones.Text = "Observ. " & Me.txtnomCliente.Text
            ' Long names are cut to 15 characters, so a 20-character name gives "Observ. " plus
            ' its first 15 characters on the button.
            If Me.txtnomCliente.Text.Length > 15 Then
                cmd_Observaciones.Text = "Observ. " & Me.txtnomCliente.Text.Substring(0, 15)

            End If
            AppGlobals.LoadGridData(AppGlobals.Connection, codCliente, Me.lb_Observaciones, AppGlobals.CurrentUser)
            Me.lb_Observaciones.ClearSelection()
            gridConsumo.DataSource = infCliente.Value
            Me.gridConsumo.ClearSelection()

            '' ''muestra el panel  info-packs
            MostrarPanelPacks(codCliente)

            '' ''Si el cliente tiene descuento, los visualizamos por pantalla cara al cliente
            MostrarDescuentoFichaCliente(infCliente.Total)

            '' ''si la cuenta actual no estaba ligada a ese cliente y tiene un importe pendiente, se muestra para su facturacion
            Dim deudaImporte As Double = 0
            ' The debt panel is hidden first so a previous customer's debt does not stay on
            ' screen; it is shown again only if TieneDeuda returns True, with the amount held in
            ' deudaImporte after the call.
            frDeuda.Visible = False
            If AppGlobals.CurrentSale.TieneDeuda(AppGlobals.Database, codCliente, deudaImporte) Then
                ShowDebtPanel(deudaImporte)
            End If

            ' The customer is written into the sale header only while the current sale number is
            ' 0.
            If AppGlobals.CurrentSaleNumber = 0 Then
                AppGlobals.CurrentSale.AsignarClienteCabeceraFactura(AppGlobals.Database, AppGlobals.CurrentSaleNumber, infCliente.Id)
            End If

            ' The whole record is kept on the customer panel's Tag for other form code to reach.
            Me.frCliente.Tag = infCliente

            Me.frCliente.Visible = True

            '' ''muestra el boton para ver la Ficha Clínica
            Me.cmdFichaTecnica.Visible = AppGlobals.IsRestrictedRole(AppGlobals.LanguageCode)
            If Me.cmdTerminarVenta.Visible Then
                Me.cmdTerminarVentaCliente.Visible = True
                If AppGlobals.LanguageCode.Contains(ModificacionPresupuestos) Then
                    Me.cmdGenPresupuesto.Visible = True
                End If
            End If
            Me.cmdTerminarVenta.Visible = True

            '' ''muestra el boton para ver la Ficha de Cliente
            ShowObservationsList(Nothing, EventArgs.Empty)
            Me.cmdVerFichaCliente.Visible = True
            txtnomCliente.Focus()
        End If
        drd.Close()
    End Sub


    Public Sub ColorearConsumo()
        For Each row As DataGridViewRow In gridConsumo.Rows
            ' The length test on the text runs before the numeric comparison. Rows with a received
            ' amount turn yellow.
            If row.Cells("importe_recibido").Value.ToString.Length > 3 Then
                If row.Cells("importe_recibido").Value > 0 Then
                    row.DefaultCellStyle.BackColor = Drawing.Color.Yellow
                End If
            End If
            ' This check runs after the yellow one, so a row that meets both conditions ends up
            ' light green.
            If row.Cells("hz_tpv").Value.ToString.Length > 3 Then
                If row.Cells("hz_tpv").Value.ToString.Contains("si") Then
                    row.DefaultCellStyle.BackColor = Drawing.Color.LightGreen
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The panel is hidden first and shown only for a positive discount. For example, 12.5 with
    ''' DecimalPlaces 2 displays "12.50%".
    ''' </summary>
    Public Sub MostrarDescuentoFichaCliente(ByVal descuento As Double)
        frDescuento.Visible = False

        If descuento > 0 Then
            lblDescuento.Text = FormatNumber(descuento, AppGlobals.DecimalPlaces, TriState.UseDefault, TriState.True, TriState.UseDefault) & "%"
            frDescuento.Visible = True
        End If
    End Sub

    Public Sub MostrarPanelPacks(codCliente As Long)
        cmdConsumoBonos.Visible = False
        cmdConsumoPackServ.Visible = False
        cmdConsumoPackSpa.Visible = False
        frInfoConsumos.Visible = False
        ' Each source adds its own value: 1 for bonos, 2 for the service pack, 4 for the spa pack.
        ' That gives a total from 0 to 7, and each total maps to exactly one button layout below.
        ' For example, bonos plus service pack is 3, which shows two half-width buttons.
        Dim totalPack As Integer = 0
        If AppGlobals.RecordExists(codCliente) Then
            totalPack += 2
        End If
        If AppGlobals.RecordExists2(codCliente) Then
            totalPack += 4
        End If
        If AppGlobals.HasPermission(codCliente) Then
            totalPack += 1
        End If
        If totalPack > 0 Then
            cmdOcultaDinDep.Visible = False
            ' The info panel takes the deposit panel's position and size, and the button that
            ' hides the deposit panel is hidden.
            frInfoConsumos.Location = frDindep.Location
            frInfoConsumos.Size = frDindep.Size
            frInfoConsumos.Visible = True
            Select Case totalPack
                Case 1
                    cmdConsumoBonos.Left = 0
                    cmdConsumoBonos.Width = frInfoConsumos.Width - 100
                    cmdConsumoBonos.Visible = True
                Case 2
                    cmdConsumoPackServ.Left = 0
                    cmdConsumoPackServ.Width = frInfoConsumos.Width - 100
                    cmdConsumoPackServ.Visible = True
                Case 3
                    ''cada boton de cada pack al 50% del total
                    cmdConsumoBonos.Left = 0
                    ' The Double result is rounded into the Integer Width. With a panel width of
                    ' 500, each button is (500 - 100) / 2 = 200, and the second button starts at
                    ' 200.
                    cmdConsumoBonos.Width = (frInfoConsumos.Width - 100) / 2
                    cmdConsumoBonos.Visible = True
                    cmdConsumoPackServ.Left = cmdConsumoBonos.Width
                    cmdConsumoPackServ.Width = cmdConsumoBonos.Width
                    cmdConsumoPackServ.Visible = True

                Case 4
                    ''ocupa el 100% spa
                    cmdConsumoPackSpa.Left = 0
                    cmdConsumoPackSpa.Width = frInfoConsumos.Width - 100
                    cmdConsumoPackSpa.Visible = True
                Case 5
                    ''cada boton de cada pack al 50% del total
                    cmdConsumoBonos.Left = 0
                    cmdConsumoBonos.Width = (frInfoConsumos.Width - 100) / 2
                    cmdConsumoBonos.Visible = True
                    cmdConsumoPackSpa.Left = cmdConsumoBonos.Width
                    cmdConsumoPackSpa.Width = cmdConsumoBonos.Width
                    cmdConsumoPackSpa.Visible = True

                Case 6
                    ''cada boton de cada pack al 50% del total
                    cmdConsumoPackServ.Left = 0
                    cmdConsumoPackServ.Width = (frInfoConsumos.Width - 100) / 2
                    cmdConsumoPackServ.Visible = True
                    cmdConsumoPackSpa.Left = cmdConsumoPackServ.Width
                    cmdConsumoPackSpa.Width = cmdConsumoPackServ.Width
                    cmdConsumoPackSpa.Visible = True

                Case 7
                    ''ocupan cada boton 1/3
                    cmdConsumoBonos.Left = 0
                    ' With a panel width of 700, each of the three buttons is 200 wide, placed at
                    ' 0, 200 and 400.
                    cmdConsumoBonos.Width = (frInfoConsumos.Width - 100) / 3
                    cmdConsumoBonos.Visible = True

                    cmdConsumoPackServ.Left = cmdConsumoBonos.Width
                    cmdConsumoPackServ.Width = cmdConsumoBonos.Width
                    cmdConsumoPackServ.Visible = True

                    cmdConsumoPackSpa.Left = cmdConsumoPackServ.Left + cmdConsumoPackServ.Width
                    cmdConsumoPackSpa.Width = cmdConsumoPackServ.Width
                    cmdConsumoPackSpa.Visible = True

            End Select
            ' The 50 ms movement timer is started only while the deposit panel is showing.
            If frDindep.Visible = True Then
                tmrMovInfoConsumo.Interval = 50
                tmrMovInfoConsumo.Enabled = True
            End If
            ' The blink counter is reset and blinking is stopped each time the packs panel is
            ' shown.
            _blinkTicks = 0
            tmrParpadeoInfoConsumos.Enabled = False
        End If

    End Sub

    Public Sub DineroDeposito(ByVal cliente As Object)
        ' When UsePrinter is False, the deposit panel is left as it was.
        If AppGlobals.UsePrinter = False Then Exit Sub
        ' The parameter is typed Object, but anything other than a CustomerRecord throws on this cast.
        If (CType(cliente, AppGlobals.CustomerRecord)).IsEnabled = True Then
            ' The record's Amount is shown in the deposit box before the panel is made visible.
            txtValDinDep.Text = CType(cliente, AppGlobals.CustomerRecord).Amount
            Me.frDindep.Visible = True
        Else
            Me.frDindep.Visible = False
        End If
    End Sub


#Region " OBSERVACIONES CAJA "


    Private Sub EditObservation_Click(sender As Object, e As EventArgs) Handles cmdModificarObservacion.Click

        If frModificandoCerrada.Visible Then
            MsgBox(ModificandoVentaRealizada, MsgBoxStyle.Exclamation, IngresoDatos)
            Exit Sub
        End If
        ' Without a selected row there is nothing to edit. The three cells read next are the code,
        ' the text and the importance.
        If Me.lb_Observaciones.CurrentRow Is Nothing Then Exit Sub
        Dim codObs As String = Me.lb_Observaciones.CurrentRow.Cells(0).Value.ToString
        Dim textoObs As String = Me.lb_Observaciones.CurrentRow.Cells(1).Value.ToString
        Dim importanciaObs As String = Me.lb_Observaciones.CurrentRow.Cells(2).Value.ToString
        If Not Me.lb_Observaciones.CurrentRow Is Nothing Then
            ' The editor opens only for codes longer than 4 characters; shorter ones are ignored.
            If codObs.Length > 4 Then

                ' The original code, text and importance are joined with codigoSeparador into the
                ' Tag of txtobs. That same text box is passed to UpdateObservation when saving.
                Me.txtobs.Tag = codObs & codigoSeparador & textoObs & codigoSeparador & importanciaObs


                ' The edit panel takes the deposit panel's position. The customer panel and the
                ' clinical-record button are hidden while editing.
                Me.frModObsCaja.Location = frDindep.Location
                Me.frModObsCaja.BackColor = _colorizer.ObtenerColor_Foco

                Me.frModObs.BackColor = _colorizer.ObtenerColor_Foco

                Me.frModObsCaja.Visible = True
                Me.frModObs.Visible = True
                Me.frCliente.Visible = False
                Me.cmdFichaTecnica.Visible = False

                Me.txtobs.Text = textoObs

            End If
        End If

    End Sub

    ''' <summary>
    ''' Cancelling discards the edit. The clinical-record button is restored by the same role check
    ''' that LoadCustomer uses.
    ''' </summary>
    Private Sub HideObservationPanels(sender As Object, e As EventArgs) Handles cmdCancelarMod.Click
        Me.frModObsCaja.Visible = False
        Me.frCliente.Visible = True
        Me.cmdFichaTecnica.Visible = AppGlobals.IsRestrictedRole(AppGlobals.LanguageCode)

    End Sub
    Private Sub SaveObservation_Click(sender As Object, e As EventArgs) Handles cmdAceptarMod.Click
        ' The update is keyed by the customer code held in txtnomCliente.Tag, with the displayed
        ' name passed alongside.
        AppGlobals.UpdateObservation(AppGlobals.Database, Me.txtobs, Me.txtnomCliente.Tag, Me.txtnomCliente.Text)
        Me.frModObsCaja.Visible = False
        Me.frCliente.Visible = True
        Me.cmdFichaTecnica.Visible = AppGlobals.IsRestrictedRole(AppGlobals.LanguageCode)
        ' The grid is reloaded afterwards so it shows the saved change.
        AppGlobals.LoadGridData(AppGlobals.Connection, Me.txtnomCliente.Tag, Me.lb_Observaciones, _currentUser)

    End Sub

#End Region

End Class
