' Runs the payment step of selling a bono: picking a payment method on the touch panel, working
' out change, splitting a mixed card/cash payment, and confirming the sale. cargarFormaPago
' records the chosen method code in lblNomFPago.Tag and fills txtEntrega, whose TextChanged
' handler then recomputes txtCambio. The two mixed-payment boxes recompute each other through
' their TextChanged handlers, using _cardFieldActive and _cashFieldActive as guards. Visibility
' flags, thresholds and format options are read from ResourceBlob at fixed offsets, so which
' branch runs depends on those stored values. cmdAceptar_Click can require the customer's ticket
' data before frEmpleados is shown.
Imports Utilidades
Imports Utilidades.MensajesVarios
Imports FacturacionElectronicaPV
Imports System.Data.SqlClient
Imports PanelTactil
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports App

Partial Public Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the method from e.Valor: an EmptyValue.Value item gets a default code from StringTable
    ''' and a blank label, and any other item is cast to BonoOption for its Tag code and Text name.
    ''' </summary>
    Private Sub cargarFormaPago(control As Object, e As ObjetoPanel)

        cmdDeuda.Visible = ResourceBlob.ReadInt32(7420) <> 0
        frPagoMixto.Visible = ResourceBlob.ReadInt32(7424) <> 0

        Dim fp As New ObjetoPanel(), fPago As String
        fp = e
        If fp.Valor Is EmptyValue.Value Then
            fPago = StringTable.GetString(4075)
            lblNomFPago.Text = ""
        Else
            Dim formp As frm_VenderBono.BonoOption = fp.Valor
            fPago = formp.Tag
            lblNomFPago.Text = formp.Text
        End If
        ' The code stays on the label's Tag, so later steps can read the method without the panel
        ' item.
        lblNomFPago.Tag = fPago
        ' The string code is compared with a Double, so VB converts it to a number first, and a
        ' non-numeric code would make that conversion throw. One match places the mixed-payment
        ' frame at stored coordinates.
        If fPago = ResourceBlob.ReadDouble(7428) Then
            frPagoMixto.Top = ResourceBlob.ReadInt32(7436)
            frPagoMixto.Left = ResourceBlob.ReadInt32(7440)
            frPagoMixto.Visible = ResourceBlob.ReadInt32(7444) <> 0
        Else
            If fPago = ResourceBlob.ReadDouble(7448) Then
                'Si es tiquet el precio a entregar será lo justo
                txtEntrega.Text = txtPrecio.Text
            Else
                ' Assigning Text raises txtEntrega_TextChanged, so the change box is recomputed
                ' straight away.
                txtEntrega.Text = FormatNumber(ResourceBlob.ReadInt32(7456), _decimalDigits, ResourceBlob.ReadInt32(7460), ResourceBlob.ReadInt32(7464), ResourceBlob.ReadInt32(7468))
            End If
        End If
        Panel4.Visible = ResourceBlob.ReadInt32(7472) <> 0
        cmdAceptar.Visible = ResourceBlob.ReadInt32(7476) <> 0
        txtEntrega.Focus()
        ' This call comes after txtEntrega.Focus(), so when the mixed frame is showing, the card
        ' box ends up with the focus.
        If frPagoMixto.Visible Then txtMixtoTarjeta.Focus()

    End Sub
    ''' <summary>
    ''' Every key typed into the four amount boxes goes through Comprobaciones.textoNumerico, with
    ''' the box and _decimalDigits passed in. The character it returns replaces the one typed.
    ''' </summary>
    Private Sub txtNumerico_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntrega.KeyPress, txtPrecio.KeyPress, txtMixtoEfectivo.KeyPress, txtMixtoTarjeta.KeyPress
        Dim cont As New Comprobaciones
        e.KeyChar = cont.textoNumerico(e.KeyChar, sender, _decimalDigits)
    End Sub
    ''' <summary>
    ''' Recomputes the change each time the tendered amount changes. The debt button is first reset
    ''' from a stored flag and may be set again below.
    ''' </summary>
    Private Sub txtEntrega_TextChanged(sender As Object, e As EventArgs) Handles txtEntrega.TextChanged
        cmdDeuda.Visible = ResourceBlob.ReadInt32(7480) <> 0
        Dim precio As Double, entrega As Double
        If txtEntrega.Text.Length > ResourceBlob.ReadInt32(7484) Then
            ' The price is taken as zero while its box is empty.
            precio = If(txtPrecio.Text.Length > 0, CDbl(txtPrecio.Text), 0)
            ' CDbl raises InvalidCastException when the text is not a number.
            entrega = CDbl(txtEntrega.Text)
            ' The comparison is turned into 0 or 1 and matched against a stored value. In the
            ' branch that shows entrega - precio, a price of 10 and a tender of 15 give 5
            ' formatted with _decimalDigits.
            If If(entrega >= precio, 0, 1) = ResourceBlob.ReadInt32(7488) Then
                txtCambio.Text = FormatNumber(entrega - precio, _decimalDigits, ResourceBlob.ReadInt32(7492), ResourceBlob.ReadInt32(7496), ResourceBlob.ReadInt32(7500))
                cmdDeuda.Visible = ResourceBlob.ReadInt32(7504) <> 0
            Else
                txtCambio.Text = FormatNumber(ResourceBlob.ReadInt32(7508), _decimalDigits, ResourceBlob.ReadInt32(7512), ResourceBlob.ReadInt32(7516), ResourceBlob.ReadInt32(7520))
            End If
        Else
            txtCambio.Text = FormatNumber(ResourceBlob.ReadInt32(7524), _decimalDigits, ResourceBlob.ReadInt32(7528), ResourceBlob.ReadInt32(7532), ResourceBlob.ReadInt32(7536))
        End If
    End Sub
    ''' <summary>
    ''' Only acts when _bonoCanjeado, as 0 or 1, equals a stored value.
    ''' </summary>
    Private Sub txtPrecio_TextChanged(sender As Object, e As EventArgs) Handles txtPrecio.TextChanged
        If If(_bonoCanjeado, 1, 0) = ResourceBlob.ReadInt32(7540) Then
            If txtPrecio.Text.Length > ResourceBlob.ReadInt32(7544) Then
                Panel3.Visible = ResourceBlob.ReadInt32(7548) <> 0
                cmdDeuda.Visible = ResourceBlob.ReadInt32(7552) <> 0
                cmdPagoTarjetaRegalo.Visible = ResourceBlob.ReadInt32(7556) <> 0
                cmdPagoValeDescuento.Visible = ResourceBlob.ReadInt32(7560) <> 0
                ' The parsed price becomes the amount owed, and txtPrecio.Tag mirrors it. The else
                ' branch resets both from stored values instead.
                _importeDeuda = CDbl(txtPrecio.Text)
                txtPrecio.Tag = _importeDeuda
            Else
                Panel3.Visible = ResourceBlob.ReadInt32(7564) <> 0
                Panel4.Visible = ResourceBlob.ReadInt32(7568) <> 0
                cmdDeuda.Visible = ResourceBlob.ReadInt32(7572) <> 0
                cmdPagoTarjetaRegalo.Visible = ResourceBlob.ReadInt32(7576) <> 0
                cmdPagoValeDescuento.Visible = ResourceBlob.ReadInt32(7580) <> 0
                _importeDeuda = ResourceBlob.ReadDouble(7584)
                txtPrecio.Tag = ResourceBlob.ReadInt32(7592)
            End If
        End If
    End Sub
    ''' <summary>
    ''' On entry this handler tests _cashFieldActive, and it sets _cardFieldActive around its own
    ''' write to txtMixtoEfectivo. txtMixtoEfectivo_TextChanged tests that flag in turn, so the
    ''' programmatic write can be told apart from typing.
    ''' </summary>
    Private Sub txtMixtoTarjeta_TextChanged(sender As Object, e As EventArgs) Handles txtMixtoTarjeta.TextChanged
        If If(_cashFieldActive, 1, 0) = ResourceBlob.ReadInt32(7596) Then
            _cardFieldActive = ResourceBlob.ReadInt32(7600) <> 0
            Dim tarjeta As Double, efectivo As Double, precio As Double
            tarjeta = ResourceBlob.ReadDouble(7604)
            efectivo = ResourceBlob.ReadDouble(7612)
            ' An empty price is taken as zero.
            precio = If(txtPrecio.Text.Length > 0, CDbl(txtPrecio.Text), 0)
            If txtMixtoTarjeta.Text.Length > ResourceBlob.ReadInt32(7620) Then
                tarjeta = CDbl(txtMixtoTarjeta.Text)
                If txtMixtoEfectivo.Text.Length > ResourceBlob.ReadInt32(7624) Then
                    efectivo = CDbl(txtMixtoEfectivo.Text)
                End If
                ' The cash share is always the price minus the card share, replacing the value
                ' parsed just above. For example, price 50 and card 30 give cash 20. Card 60 gives
                ' -10, and if that is under the stored threshold the change box shows 10.
                efectivo = precio - tarjeta
                If efectivo < ResourceBlob.ReadDouble(7628) Then
                    txtMixtoEfectivo.Text = FormatNumber(ResourceBlob.ReadInt32(7636), _decimalDigits, ResourceBlob.ReadInt32(7640), ResourceBlob.ReadInt32(7644), ResourceBlob.ReadInt32(7648))
                    txtMixtoCambio.Text = FormatNumber(-efectivo, _decimalDigits, ResourceBlob.ReadInt32(7652), ResourceBlob.ReadInt32(7656), ResourceBlob.ReadInt32(7660))
                Else
                    txtMixtoEfectivo.Text = FormatNumber(efectivo, _decimalDigits, ResourceBlob.ReadInt32(7664), ResourceBlob.ReadInt32(7668), ResourceBlob.ReadInt32(7672))
                    txtMixtoCambio.Text = FormatNumber(ResourceBlob.ReadInt32(7676), _decimalDigits, ResourceBlob.ReadInt32(7680), ResourceBlob.ReadInt32(7684), ResourceBlob.ReadInt32(7688))
                End If
            Else
                ' With the card box emptied, the whole price text moves into the cash box.
                txtMixtoEfectivo.Text = txtPrecio.Text
            End If
            ' The debt button is changed only when "parts cover the price", as 0 or 1, matches the
            ' stored value.
            If If(tarjeta + efectivo >= precio, 0, 1) = ResourceBlob.ReadInt32(7692) Then
                cmdDeuda.Visible = ResourceBlob.ReadInt32(7696) <> 0
            End If
            _cardFieldActive = ResourceBlob.ReadInt32(7700) <> 0
        End If
    End Sub
    ''' <summary>
    ''' Mirrors txtMixtoTarjeta_TextChanged with the card and cash roles swapped. It checks
    ''' _cardFieldActive and sets _cashFieldActive around its writes.
    ''' </summary>
    Private Sub txtMixtoEfectivo_TextChanged(sender As Object, e As EventArgs) Handles txtMixtoEfectivo.TextChanged
        If If(_cardFieldActive, 1, 0) = ResourceBlob.ReadInt32(7704) Then
            _cashFieldActive = ResourceBlob.ReadInt32(7708) <> 0
            Dim tarjeta As Double, efectivo As Double, precio As Double
            tarjeta = ResourceBlob.ReadDouble(7712)
            efectivo = ResourceBlob.ReadDouble(7720)
            precio = If(txtPrecio.Text.Length > 0, CDbl(txtPrecio.Text), 0)
            If txtMixtoEfectivo.Text.Length > ResourceBlob.ReadInt32(7728) Then
                efectivo = CDbl(txtMixtoEfectivo.Text)
                If txtMixtoTarjeta.Text.Length > ResourceBlob.ReadInt32(7732) Then
                    tarjeta = CDbl(txtMixtoTarjeta.Text)
                End If
                ' Price 50 with cash 20 leaves card 30. Cash 70 gives -30, which can move 30 into
                ' the change box.
                tarjeta = precio - efectivo
                If tarjeta < ResourceBlob.ReadDouble(7736) Then
                    txtMixtoTarjeta.Text = FormatNumber(ResourceBlob.ReadInt32(7744), _decimalDigits, ResourceBlob.ReadInt32(7748), ResourceBlob.ReadInt32(7752), ResourceBlob.ReadInt32(7756))
                    txtMixtoCambio.Text = FormatNumber(-tarjeta, _decimalDigits, ResourceBlob.ReadInt32(7760), ResourceBlob.ReadInt32(7764), ResourceBlob.ReadInt32(7768))
                Else
                    txtMixtoTarjeta.Text = FormatNumber(tarjeta, _decimalDigits, ResourceBlob.ReadInt32(7772), ResourceBlob.ReadInt32(7776), ResourceBlob.ReadInt32(7780))
                    txtMixtoCambio.Text = FormatNumber(ResourceBlob.ReadInt32(7784), _decimalDigits, ResourceBlob.ReadInt32(7788), ResourceBlob.ReadInt32(7792), ResourceBlob.ReadInt32(7796))
                End If
            Else
                txtMixtoTarjeta.Text = txtPrecio.Text
            End If
            If If(tarjeta + efectivo >= precio, 0, 1) = ResourceBlob.ReadInt32(7800) Then
                cmdDeuda.Visible = ResourceBlob.ReadInt32(7804) <> 0
            End If
            _cashFieldActive = ResourceBlob.ReadInt32(7808) <> 0
        End If
    End Sub
    ''' <summary>
    ''' All twelve keypad buttons pass the button pressed to EscribirTeclado.
    ''' </summary>
    Private Sub Teclado_Click(sender As Object, e As EventArgs) Handles Button9.Click, Button10.Click, Button11.Click, Button6.Click, Button7.Click, Button8.Click, Button5.Click, Button4.Click, Button3.Click, Button1.Click, Button2.Click, Button12.Click
        EscribirTeclado(sender)
    End Sub
    ''' <summary>
    ''' With AppServices.TPV set, frEmpleados is shown only if capturado ends up true after the
    ''' price and customer-data checks. Without TPV, its visibility comes straight from a stored
    ''' flag.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim capturado As Boolean
        'Hay que hacer una comprobación en casos que no tengan implantado el TPV
        'En caso de no tenerlo implantado, se pedirá que se introduzcan los datos para el ticket BAI
        If AppServices.TPV Then
            Dim conn As New FacturacionElectronicaPV.ConexionNet(_database._conexion)
            capturado = ResourceBlob.ReadInt32(8004) <> 0
            If txtPrecio.Text.Length > ResourceBlob.ReadInt32(8008) Then
                If If(CDbl(txtPrecio.Text) >= ResourceBlob.ReadDouble(8012), 0, 1) = ResourceBlob.ReadInt32(8020) Then
                    Dim direcion = "", numero = "", piso = "", cpostal = "", lugar = ""
                    ' Street, number, floor, postcode and place are looked up by the customer code
                    ' held in txtCliente.Tag, and all five are checked next.
                    direcion = FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(conn, txtCliente.Tag, numero, piso, cpostal, lugar)
                    capturado = ResourceBlob.ReadInt32(8024) <> 0
                    ' And (not AndAlso) evaluates all five length tests. Each part must be longer
                    ' than its own stored minimum before the data counts as complete.
                    If direcion.Length > ResourceBlob.ReadInt32(8028) And numero.Length > ResourceBlob.ReadInt32(8032) And piso.Length > ResourceBlob.ReadInt32(8036) And cpostal.Length > ResourceBlob.ReadInt32(8040) And lugar.Length > ResourceBlob.ReadInt32(8044) Then
                        capturado = ResourceBlob.ReadInt32(8048) <> 0
                    Else
                        ' Incomplete data opens frmAvisoClienteIncompleto at this form's position
                        ' and size, with the connection details and customer code. The dialog is
                        ' disposed once its result is read, and only a result equal to the stored
                        ' value sets capturado.
                        Dim locat As New Point(Left, Top), tam As New Size(Width, Height)
                        Dim frm As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppServices.server, AppServices.username, AppServices.password, AppServices.catalog, locat, tam, txtCliente.Tag)
                        Dim resultado = frm.ShowDialog()
                        frm.Dispose()
                        If resultado = ResourceBlob.ReadInt32(8052) Then
                            capturado = ResourceBlob.ReadInt32(8056) <> 0
                        End If
                    End If
                End If
            End If
            If capturado Then
                frEmpleados.Visible = ResourceBlob.ReadInt32(8060) <> 0
            End If
        Else
            frEmpleados.Visible = ResourceBlob.ReadInt32(8064) <> 0
        End If
    End Sub
    ''' <summary>
    ''' Sets frEmpleados' visibility from a stored flag. Unlike the other handlers here, it has no
    ''' Handles clause.
    ''' </summary>
    Private Sub cmdSalirEmpleados_Click(sender As Object, e As EventArgs)
        frEmpleados.Visible = ResourceBlob.ReadInt32(8068) <> 0

    End Sub
End Class
