' Picks and checks the customer for an electronic-invoicing sale, and runs small behaviours of the
' checkout form such as the notes counter, the blinking finish button and the voucher panel.
' EnsureCustomerSelected opens a customer search, or the new-customer dialog when the search
' returns nothing. It then checks the chosen customer's fiscal data and passes the customer code
' to LoadCustomer. LoadCustomer reads the CajClientes row into a CustomerRecord, stores it in the
' shared _cachedCustomer field and may attach it to the current sale header. Both selection passes
' test _cachedCustomer first, so a customer loaded by one pass is not asked for again by the
' other.
Imports App
Imports App.AppGlobals
Imports FacturacionElectronicaPV

Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a TicketBai pass and then a VeriFactu pass. Each pass does nothing when its mode is off
    ''' or _cachedCustomer is already set. A search result of "" means no customer was picked, so
    ''' the new-customer dialog opens. "_ver_facturas_" ends the pass without loading anyone. Any
    ''' other result is a "·"-separated record whose third field is the customer code.
    ''' </summary>
    Private Sub EnsureCustomerSelected(ByVal sender As Object)
        If TicketBaiActive Then
            If _cachedCustomer Is Nothing Then
                Dim miconexion As New FacturacionElectronicaPV.ConexionNet(Database._conexion)
                ' The dialogs open to the right of fr_SeparacionV and below fr_SeparacionH1, in
                ' screen coordinates. For example, Me.Left 100, fr_SeparacionV.Left 400 and Width
                ' 10 give X = 510. With Me.Width 1024, the width on the next line is 1024 - 410 +
                ' 16 = 630.
                Dim posicion As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
                Dim tamaño As New Size(Me.Width - (posicion.X - Me.Left) + 16, Me.Height - fr_SeparacionH1.Height)
                Dim verifactu As String
                Dim _BuscarClientes As New Buscar.Clientes
                verifactu = _BuscarClientes.Buscar(Connection)
                If verifactu = "" Then
                    Dim cli As New Clientes.frmAltaClientesCaja(Connection, BusinessName, BusinessCode, FormResizer, tamaño, DocumentPrefix, CLng(_employee.Code), _employee.Name & "-" & _employee.Unit, posicion)
                    If cli.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim numticket As String = ""
                        Dim razon_social As String = ""
                        Dim direccion As String = ""
                        Dim codigo_postal As String = ""
                        Dim ciudad As String = ""
                        ' The four empty strings are passed in and then tested, so this call is
                        ' relied on to fill the business name, address, postcode and city.
                        numticket = FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(miconexion, cli.Valor, razon_social, direccion, codigo_postal, ciudad)

                        ' TicketBai needs all five values to be non-empty. If any is empty, the
                        ' incomplete-customer warning opens, and the customer is loaded only if
                        ' that dialog returns OK. VB's And evaluates every operand, which does no
                        ' harm here because each string starts as "".
                        If numticket.Length > 0 And razon_social.Length > 0 And direccion.Length > 0 And codigo_postal.Length > 0 And ciudad.Length > 0 Then
                            LoadCustomer(cli.Valor)
                        Else
                            Dim cliincompleto As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(Connection, BusinessName, BusinessCode, DocumentPrefix, posicion, tamaño, cli.Valor)
                            If cliincompleto.ShowDialog = Windows.Forms.DialogResult.OK Then
                                LoadCustomer(cli.Valor)
                            End If
                        End If
                    End If
                ElseIf verifactu <> "_ver_facturas_" Then
                    ' Index 2 is the third "·"-separated field. It goes on to LoadCustomer, which
                    ' converts it to the Long ID it takes.
                    Dim cajon As String = Split(verifactu, "·")(2)
                    Dim numticket As String = ""
                    Dim razon_social As String = ""
                    Dim direccion As String = ""
                    Dim codigo_postal As String = ""
                    Dim ciudad As String = ""
                    numticket = FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(miconexion, cajon, razon_social, direccion, codigo_postal, ciudad)

                    ' esvalido ends True when the data is complete or the warning dialog is
                    ' accepted. It is False only when the warning is closed without OK.
                    Dim esvalido As Boolean = True
                    If numticket.Length > 0 And razon_social.Length > 0 And direccion.Length > 0 And codigo_postal.Length > 0 And ciudad.Length > 0 Then
                        esvalido = True
                    Else
                        Dim cliincompleto As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(Connection, BusinessName, BusinessCode, DocumentPrefix, posicion, tamaño, cajon)
                        If cliincompleto.ShowDialog = Windows.Forms.DialogResult.OK Then
                            esvalido = True
                        Else
                            esvalido = False
                        End If
                    End If

                    If esvalido Then
                        LoadCustomer(cajon)
                    End If
                End If
            End If
        End If

        If VeriFactuActive Then
            If _cachedCustomer Is Nothing Then
                Dim miconexion As New FacturacionElectronicaPV.ConexionNet(Database._conexion)
                Dim posicion As New Point(Me.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, Me.Top + fr_SeparacionH1.Height)
                Dim tamaño As New Size(Me.Width - (posicion.X - Me.Left) + 16, Me.Height - fr_SeparacionH1.Height)
                Dim verifactu As String
                Dim _BuscarClientes As New Buscar.Clientes
                verifactu = _BuscarClientes.Buscar(Connection)
                If verifactu = "" Then
                    Dim cli As New Clientes.frmAltaClientesCaja(Connection, BusinessName, BusinessCode, FormResizer, tamaño, DocumentPrefix, CLng(_employee.Code), _employee.Name & "-" & _employee.Unit, posicion)
                    If cli.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim identificador_cliente As String = ""
                        Dim razon_social As String = ""
                        Dim direccion As String = ""
                        Dim codigo_postal As String = ""
                        Dim ciudad As String = ""
                        identificador_cliente = FuncionesComunes.ObtenerDatosVeriFactuClienteXCodigo(miconexion, cli.Valor, razon_social, direccion, codigo_postal, ciudad)

                        ' Unlike the TicketBai pass, VeriFactu requires only the identifier,
                        ' business name and address. The postcode and city filled here are not
                        ' checked.
                        If identificador_cliente.Length > 0 And razon_social.Length > 0 And direccion.Length > 0 Then
                            LoadCustomer(cli.Valor)
                        Else
                            Dim cliincompleto As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(Connection, BusinessName, BusinessCode, DocumentPrefix, posicion, tamaño, cli.Valor)
                            If cliincompleto.ShowDialog = Windows.Forms.DialogResult.OK Then
                                LoadCustomer(cli.Valor)
                            End If
                        End If
                    End If
                ElseIf verifactu <> "_ver_facturas_" Then
                    Dim cajon As String = Split(verifactu, "·")(2)
                    Dim identificador_cliente As String = ""
                    Dim razon_social As String = ""
                    Dim direccion As String = ""
                    Dim codigo_postal As String = ""
                    Dim ciudad As String = ""
                    identificador_cliente = FuncionesComunes.ObtenerDatosVeriFactuClienteXCodigo(miconexion, cajon, razon_social, direccion, codigo_postal, ciudad)

                    Dim esvalido As Boolean = True
                    If identificador_cliente.Length > 0 And razon_social.Length > 0 And direccion.Length > 0 Then
                        esvalido = True
                    Else
                        Dim cliincompleto As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(Connection, BusinessName, BusinessCode, DocumentPrefix, posicion, tamaño, cajon)
                        If cliincompleto.ShowDialog = Windows.Forms.DialogResult.OK Then
                            esvalido = True
                        Else
                            esvalido = False
                        End If
                    End If

                    If esvalido Then
                        LoadCustomer(cajon)
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' If no row matches the ID, _cachedCustomer keeps its old value, so a later call to
    ''' EnsureCustomerSelected will prompt again.
    ''' </summary>
    Private Sub LoadCustomer(ByVal _ID_Cliente As Long)
        Dim dt As System.Data.DataTableReader = Database.ConsultaBD_DataTableReader("SELECT * FROM CajClientes WHERE ID=" & _ID_Cliente)
        If dt.Read Then
            ' A null debt or accumulated amount becomes 0 through IIf before the CustomerRecord is
            ' built.
            Dim entidad As New CustomerRecord(Connection, Database, dt("ID"), dt("NIF"), dt("NOMBRECOMERCIAL"), dt("RAZONSOCIAL"), dt("Esta_activo"), IIf(IsDBNull(dt("IMPTE_DEUDA")), 0, dt("IMPTE_DEUDA")), IIf(IsDBNull(dt("IMPTE_ACUMULADO")), 0, dt("IMPTE_ACUMULADO")))
            ' The sale header is assigned to the customer only when CurrentSaleNumber equals
            ' _sinDefinir.
            If CurrentSaleNumber = True Then
                CurrentSale.AsignarClienteCabeceraFactura(Database, CurrentSaleNumber, entidad.Id)
            End If

            ' Caching the record here makes both passes of EnsureCustomerSelected skip the search
            ' on later calls.
            _cachedCustomer = entidad

        End If
        ' The reader is closed whether or not a row was found.
        dt.Close()
    End Sub

    Private Sub UpdateRemainingCharacters(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObsVenta.TextChanged
        ' Shows how many of the 300 allowed characters remain. For example, 42 typed characters
        ' display 258.
        lblCaracteresObsVenta.Text = (300 - txtObsVenta.Text.Length())
    End Sub
    Private Sub OnFramePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SeparacionV2.Paint
    End Sub
    Private Sub ApplyTransparentBackground(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint, Label3.Paint, Label2.Paint, Label7.Paint
        ' Each repaint of these labels resets their background to transparent. sender is
        ' late-bound, so the same line serves every label the handler covers.
        sender.BackColor = Color.Transparent
    End Sub
    Private Sub ToggleFinishButtonColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrParpadeoTerminarVenta.Tick
        ' Switches between SelectionColor and the exit button's colour on each tick, which makes
        ' the finish button blink.
        If cmdTerminarVenta.BackColor = cmdSalirCobrar.BackColor Then
            cmdTerminarVenta.BackColor = SelectionColor
        Else
            cmdTerminarVenta.BackColor = cmdSalirCobrar.BackColor
        End If
    End Sub


    Private Sub UpdateBlinkTimer(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTerminarVenta.VisibleChanged
        ' Ties the blink timer to the finish button's visibility, so the timer ticks only while
        ' the button is shown.
        If sender.Visible = False Then
            tmrParpadeoTerminarVenta.Enabled = False
        Else
            tmrParpadeoTerminarVenta.Enabled = True
        End If
    End Sub

    Private Sub cmdEntregarVale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntregarVale.Click
        ' Marks the operation as a deposit and resets lblNomFPago.Tag to 0. It then hands over to
        ' LanzarEfectivoVale, with the finish button as sender.
        _isDeposit = True

        lblNomFPago.Tag = 0
        LanzarEfectivoVale(cmdTerminarVenta, Nothing)
    End Sub
    Private Sub ShowVoucherPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdapliVale.Click

        ' Finishing, debt and exit stay disabled while the voucher panel is open. HideVoucherPanel
        ' enables them again.
        cmdTerminarVenta.Enabled = False
        cmdDeuda.Enabled = False
        cmdSalirCobrar.Enabled = False

        frPideVale.Location = SeparacionV2.Location
        frPideVale.Visible = True
        ' Focusing the voucher box fires HighlightTextBoxOnEnter.
        txtnumVale.Focus()

    End Sub

    Private Sub HighlightTextBoxOnEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnumVale.GotFocus
        ' The box that took focus is stored in the shared _amountTextBox field. Selecting all its
        ' text lets the next entry replace the old value.
        _amountTextBox = sender
        _amountTextBox.BackColor = _colorizer.ObtenerColor_Foco
        _amountTextBox.SelectAll()
    End Sub
    Private Sub HideVoucherPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelaVale.Click
        cmdTerminarVenta.Enabled = True
        cmdDeuda.Enabled = True
        cmdSalirCobrar.Enabled = True

        frPideVale.Visible = False
        ' Focus returns to txtEntrega once the voucher panel is hidden.
        txtEntrega.Focus()

    End Sub

End Class
