' Partial class of the checkout form that handles its options panel. The invoice-format checkboxes
' clear one another and then pick a customer, using a different routine when an
' electronic-invoicing flag is set. The Boleta/Factura choice sets the label, the default and the
' sale records, but only while the form is loading. CargarDatosCorreo sets _correosDisponibles,
' and the email-service link checks it before opening and reloads it afterwards. The Bono Denda
' voucher dialog changes txtTotal, and _bonoDendaAmount keeps the last accepted voucher so that a
' new one replaces it instead of stacking.
Imports App
Imports ServicioCorreos

Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one gift-card movement to TarjetasRegaloHistorial. It first looks up the sale's
    ''' series from its number, then works out the remaining balance and builds a comma-separated
    ''' list of "field = value" pairs for Database.Insert_BD_Local.
    ''' </summary>
    Public Sub GraboinformacionVentaenTarjetaRegalo(ByVal numTarjeta As Long, ByVal NumeroFacturaReal As Long, ByVal NuevoImporte As Double, ByVal AnteriorImporte As Double, ByVal fechacaja As Date)
        Dim consultaFactura As String = "SELECT Serie FROM Ventas WHERE Numero=" & NumeroFacturaReal
        Dim serieVenta As String
        Dim lector As DataTableReader = Database.ConsultaBD_DataTableReader(consultaFactura)
        ' If no sale matches NumeroFacturaReal, the series is stored as an empty string instead of
        ' stopping the insert.
        If lector.Read Then
            serieVenta = lector("Serie")
        Else
            serieVenta = ""
        End If
        lector.Close()

        Dim importevale As Double = NuevoImporte
        ' Example: AnteriorImporte 50 and NuevoImporte 20 give SaldoRestante 30. A NuevoImporte
        ' larger than AnteriorImporte gives a negative remainder.
        Dim saldorestante As Double = AnteriorImporte - importevale

        Dim informacion As String
        informacion = "numeroTarjeta = " & numTarjeta & ","
        informacion &= "AnteriorImporte = " & AnteriorImporte & ","
        informacion &= "NuevoImporte = " & NuevoImporte & ","
        informacion &= "SaldoRestante = " & saldorestante & ","
        informacion &= "FechaCaja = " & fechacaja.ToShortDateString & ","
        ' Hora is the current clock time, while FechaCaja is the date the caller passes in, so the
        ' two can fall on different days.
        informacion &= "Hora = " & Date.Now.ToShortTimeString & ","
        informacion &= "NumeroFactura = " & NumeroFacturaReal & ","
        informacion &= "Serie = " & serieVenta & ","
        Database.Insert_BD_Local("TarjetasRegaloHistorial", informacion, CurrentUser, InsertFlag, "")
    End Sub

    ''' <summary>
    ''' Places the observations dialog over frAbonoInfo. X is the frame's own Left, and Y adds the
    ''' form's Top to the frame's Top. The dialog result is not used.
    ''' </summary>
    Private Sub OpenObservacionesDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim pos As New Point
        pos.X = frAbonoInfo.Left
        pos.Y = Me.Top + frAbonoInfo.Top
        Dim tam As New Size
        tam.Height = frAbonoInfo.Height
        tam.Width = frAbonoInfo.Width
        Dim frObsVales As New frmObsFinalesVales_TarjetasRegalo(False, pos, tam)
        Dim resp As DialogResult = frObsVales.ShowDialog()
    End Sub

    Private Sub txtnumVale_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtnumVale.TextChanged

    End Sub

    ''' <summary>
    ''' When CheckBox1 is checked, builds a quote for the current sale through
    ''' Ticket.ImprimirFactura and then closes the form with DialogResult.Yes. Unchecking it does
    ''' nothing.
    ''' </summary>
    Private Sub PrintPresupuesto(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            SetRecordEnabled(CurrentSaleNumber)
            SetRecordDisabled(CurrentSaleNumber)
            Dim tamFact As New Point(CInt(Me.Width / 2 - 220), CInt(Me.Height / 2 - 200))
            Dim popFicha As New Size(310, 360)
            ' SecondaryConnection is opened before it is handed to the printing object, and this
            ' method does not close it.
            SecondaryConnection.Open()
            Dim frImprimir As New Ticket.ImprimirFactura(Connection, SecondaryConnection, tamFact, popFicha, _colorizer, FormResizer, DocumentPrefix, "")
            frImprimir.CrearPresupuesto(CurrentSaleNumber)
            DialogResult = DialogResult.Yes
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' chkFactura, chkFactura10 and chkFacturaA5 act as one exclusive group, so checking one clears
    ''' the other two. Clearing them fires their CheckedChanged handlers, and the handlers shown
    ''' here act only when their box becomes checked.
    ''' </summary>
    Private Sub OnFacturaOptionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFacturaA5.CheckedChanged
        If sender.Checked = True Then
            chkFactura10.Checked = False
            chkFactura.Checked = False
            ' When either electronic-invoicing flag is set, EnsureCustomerSelected runs. Otherwise
            ' SelectInvoiceClient runs.
            If TicketBaiActive Or VeriFactuActive Then
                EnsureCustomerSelected(sender)
            Else
                SelectInvoiceClient(sender)
            End If
        End If
    End Sub

    Private Sub OnTipoDocumentoChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBoleta.CheckedChanged
        ' Nothing happens unless the form's Load is running. It runs both when optBoleta is
        ' checked and when it is unchecked.
        If _isLoading = True Then
            If optBoleta.Checked = True Then
                DocumentType = "Boleta"
                chkImprimirTicket.Text = "Imprimir Boleta"
                ' When ShowWarnings is set, the label goes back to "Imprimir Factura" even though
                ' Boleta is selected.
                If ShowWarnings Then chkImprimirTicket.Text = "Imprimir Factura"
            Else
                DocumentType = "Factura"
                chkImprimirTicket.Text = "Imprimir Factura"
            End If
            ' The code is "01" for a boleta and "03" otherwise, and it goes into the Tipo column
            ' of the insert below. BoletaByDefault keeps the same choice.
            Dim tipofac As String = IIf(optBoleta.Checked, "01", "03")
            BoletaByDefault = optBoleta.Checked
            Database.GrabacionBD("UPDATE Ventas SET ImprimTp = " & BusinessName & BusinessCode & "'")
            Dim gr As Integer = Database.GrabacionBD("INSERT Ventas (Serie,Numero,Empleado,Turno,Tipo) VALUES ('" & BusinessName & BusinessCode & ",'" & tipofac & "')")
        End If
    End Sub

    Private Sub OnTicketEmailChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTicketEmail.CheckedChanged
        If chkTicketEmail.Checked = True Then

        End If
    End Sub

    ''' <summary>
    ''' Reads the Oferta count from the first ServidorCorreo row joined to Cajas. If a row exists,
    ''' the count is shown and _correosDisponibles becomes True. If there is no row, the label is
    ''' hidden and the flag becomes False.
    ''' </summary>
    Public Sub CargarDatosCorreo()
        lblDisponibles.Text = ""
        lblDisponibles.Visible = False
        Dim lector As DataTableReader
        Dim Sqllect As String = "SELECT ServidorCorreo.Oferta FROM ServidorCorreo INNER JOIN Cajas ON ServidorCorreo.Cliente=Cajas.Cliente"
        lector = Database.ConsultaBD_DataTableReader(Sqllect)
        If lector.Read = True Then
            ' A null Oferta is shown as "0" but still counts as available, because only a missing
            ' row clears _correosDisponibles.
            lblDisponibles.Text = IIf(IsDBNull(lector("Oferta")), "0", lector("Oferta"))
            lblDisponibles.Visible = True
            _correosDisponibles = True
        Else
            lblDisponibles.Text = "-"
            lblDisponibles.Visible = False
            _correosDisponibles = False
        End If
        lector.Close()
    End Sub

    ''' <summary>
    ''' lb_descripcionnum is moved onto chkTicketEmail's position, so only one of the two is visible
    ''' at a time. Clicking the label (ResetDescripcionVisibility) brings the checkbox back.
    ''' </summary>
    Private Sub ToggleDescripcionNum(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If lb_descripcionnum.Visible = False Then
            lb_descripcionnum.Visible = True
            lb_descripcionnum.Top = chkTicketEmail.Top
            lb_descripcionnum.Left = chkTicketEmail.Left
            chkTicketEmail.Visible = False
        Else
            lb_descripcionnum.Visible = False
            chkTicketEmail.Visible = True
        End If
    End Sub

    Private Sub ResetDescripcionVisibility(ByVal sender As Object, ByVal e As EventArgs) Handles lb_descripcionnum.Click
        lb_descripcionnum.Visible = False
        chkTicketEmail.Visible = True
    End Sub

    Private Sub OpenServicioCorreos(ByVal sender As Object, ByVal e As EventArgs) Handles lblDisponibles.Click
        If _correosDisponibles = True Then
            Dim creaCorreo As New frmPrincipal(Connection, BusinessName, BusinessCode, DocumentPrefix)
            Dim resp As DialogResult = creaCorreo.ShowDialog()
            ' Reloads after the dialog closes so the label shows any change made there.
            CargarDatosCorreo()
        End If
    End Sub

    ''' <summary>
    ''' Same exclusive-group logic as OnFacturaOptionChanged, with chkFactura10 as the box being
    ''' checked.
    ''' </summary>
    Private Sub chkFactura10_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFactura10.CheckedChanged
        If sender.Checked = True Then
            chkFactura.Checked = False
            chkFacturaA5.Checked = False
            If TicketBaiActive Or VeriFactuActive Then
                EnsureCustomerSelected(sender)
            Else
                SelectInvoiceClient(sender)
            End If
        End If
    End Sub

    Private Sub OnRepDomSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRepDom.SelectedIndexChanged
        ' Example: the first item (index 0) gives an interval of 1 day. BackupPath takes the
        ' visible text of the selected item.
        BackupIntervalDays = cmbRepDom.SelectedIndex + 1
        BackupPath = cmbRepDom.Text
    End Sub

    Private Sub RefreshFacturaState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFactura.CheckedChanged
        If TicketBaiActive Or VeriFactuActive Then
            ' Nothing runs unless an electronic-invoicing flag is set. Then it needs
            ' VentaYaCerrada to report the sale as closed, frBoletaFactura to be visible and
            ' optFactura to be checked before it asks for a customer.
            Dim vale As Boolean = False
            Dim numvale As Long = 0
            Dim strPagar As Double = 0
            Dim yacerrada As Boolean = False
            If DocumentType = "Boleta" Then yacerrada = True
            ' The closed-sale check only runs when CreditedSaleNumber is 1. Otherwise vale stays False and
            ' nothing follows.
            If CreditedSaleNumber = 1 Then vale = CurrentSale.VentaYaCerrada(Database, CurrentSaleNumber, numvale, yacerrada)
            If (vale = True) And (CreditedSaleNumber = 1) Then
                If frBoletaFactura.Visible = True Then
                    If optFactura.Checked = True Then
                        EnsureCustomerSelected(sender)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the notice panel across the full width of SeparacionV2, lined up with the top of
    ''' frBoletaFactura. Button14 hides it again.
    ''' </summary>
    Private Sub UpdateTicketAviso(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox2.Click
        frTicketAviso.Width = SeparacionV2.Width
        frTicketAviso.Visible = True
        frTicketAviso.Left = 0
        frTicketAviso.Top = frBoletaFactura.Top
    End Sub

    Private Sub HideTicketAviso(ByVal sender As Object, ByVal e As EventArgs) Handles Button14.Click
        frTicketAviso.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the voucher dialog in the area to the right of fr_SeparacionV and below
    ''' fr_SeparacionH1. On OK, the new voucher amount replaces the stored one and the total is
    ''' adjusted.
    ''' </summary>
    Public Sub MostrarBonoDenda()
        Dim posfrBono As New Point
        posfrBono.X = Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width
        posfrBono.Y = Me.Top + fr_SeparacionH1.Height
        ' Example: with Left 0, separator Left 200 and separator Width 10, X is 210. A form 1000
        ' wide then gives a dialog width of 790.
        Dim tamfrBono As New Size(Me.Width - (posfrBono.X - Me.Left), Me.Height - fr_SeparacionH1.Height)

        Dim frBonoDenda As New FacturacionElectronicaPV.frmBonoDenda(Connection, BusinessName, BusinessCode, DocumentPrefix, posfrBono, tamfrBono)
        If frBonoDenda.ShowDialog = DialogResult.OK Then
            Dim bonoAnterior As Double = _bonoDendaAmount
            _bonoDendaAmount = frBonoDenda.importeBonoDenda
            ' An empty total counts as 0. Text that is not numeric makes CDbl throw.
            Dim total As Double = If(txtTotal.Text.Length > 0, CDbl(txtTotal.Text), 0)
            ' Example: total 100 and voucher 15 give 85. A voucher accepted earlier is added back
            ' first, so only the last one, kept in _bonoDendaAmount, is subtracted.
            total += bonoAnterior - _bonoDendaAmount
            ' The number of decimals comes from DecimalPlaces.
            txtTotal.Text = FormatNumber(total, DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        End If
    End Sub

    ''' <summary>
    ''' The voucher button simply opens MostrarBonoDenda, which can also be called from outside the
    ''' form.
    ''' </summary>
    Private Sub OnBonoDendaClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBonoDenda.Click
        MostrarBonoDenda()
    End Sub

End Class
