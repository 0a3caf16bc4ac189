Imports Utilidades
Imports PanelTactil
Imports App

Partial Public Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    ' El importe que se debe descontar al precio del bono

    ' parametros para ajustar el tamaño del formulario a una resolucion distinta

    Private Sub OnGiftCardButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPagoTarjetaRegalo.Click
        ' Se selecciona la tarjeta regalo a utilizar
        ' Se indica un importe que se descontara del precio del bono a vender,
        ' el restante sera pagado en efectivo
        ' si el importe de la tarjeta es insuficiente para pagar el bono entero
        ' se tendra que completar con otra forma de pago
        ' Si el importe de la tarjeta es mayor que el importe del bono acabaria con el precio
        ' del bono a cero

        Dim p As New Point(fr_cabecera.Left + 10, fr_botones.Height - 5)
        Dim tam As New Size(Panel1.Width + 5, frHijo.Height + fr_botones.Height)
        ' The picker is 010's: it reads the connection and the resizer from that part's shared state.
        Holders.AppState.Connection = AppServices.Conexion
        Holders.AppState.FormResizer = AppServices.FormLayout
        Dim tarj As New ClientesConDeuda.frmSelTarjetaRegalo(p, tam)
        If tarj.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' idfpago de tarjeta regalo
            _idFactura = tarj.IdCliente
            ' An empty price box counts as 0.
            Dim importe As String = CDbl(IIf(txtPrecio.Text.Length > 0, txtPrecio.Text, "0"))
            _giftCardAmount = tarj.ImporteTarjeta
            ' Keeps the full card balance before it is capped to the price below.
            _amountBeforeCard = _giftCardAmount
            ' When the balance covers the price, the card pays only the price and the rest becomes
            ' change, e.g. balance 50 and price 30 give change 20 and a card amount of 30.
            If _giftCardAmount >= importe Then

                ' Se actualiza la entrega a poner en la misma cantidad que el precio restante
                ' Se pone el idfpago del pago en efectivo
                ' Se altera el color del boton a verde

                _changeAmount = Math.Round(_giftCardAmount - importe, _decimalDigits)
                _giftCardAmount = importe
                importe = 0
                Me.txtPrecio.Text = FormatNumber(importe, _decimalDigits, TriState.False, TriState.False, TriState.False)
                Me.lblNomFPago.Text = "EFECTIVO"
                ' The Tag carries the payment method id that matches the label text, here the cash
                ' method.
                Me.lblNomFPago.Tag = 1
                Me.txtEntrega.Text = txtPrecio.Text
                c_ModificarColorConTag(Me.cmdAceptar, ButtonStates.c_Verde_Boton)


            Else
                ' el importe de la tarjeta es inferior al precio del bono, hay que complementar el pago
                ' con otra forma de pago (efectivo, tarjeta..)
                _changeAmount = 0
                ' When the balance is short, the price box shows what is still owed, e.g. price 30
                ' and card 20 leave 10 to pay another way.
                importe = importe - _giftCardAmount
                Me.txtPrecio.Text = FormatNumber(importe, _decimalDigits, TriState.False, TriState.False, TriState.False)
                Me.txtEntrega.Text = txtPrecio.Text
                ' The label's placeholder "xxx" is replaced with the amount taken from the card.
                Me.lblInfoTarjetaRegalo.Text = Me.lblInfoTarjetaRegalo.Text.Replace("xxx", FormatNumber(_giftCardAmount, _decimalDigits, TriState.False, TriState.False, TriState.False))
                Me.lblInfoTarjetaRegalo.Visible = True
            End If
        End If
    End Sub

    Private Sub OnVoucherButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPagoValeDescuento.Click
        ' Se selecciona el valor del descuento a aplicar del vale
        ' el restante sera pagado en efectivo
        ' si el importe del vale es mayor que el importe del bono acabaria con el precio
        ' del bono a cero
        ' Se limitara el descuento hasta que el saldo del vale quede a cero
        Dim p As New Point(fr_cabecera.Left + 10, fr_botones.Height - 5)
        Dim tam As New Size(Panel1.Width + 5, frHijo.Height + fr_botones.Height)
        ' The current price is passed so the voucher dialog can limit the discount to it.
        Dim importeAcobrarEnProductos As Double = CDbl(IIf(txtPrecio.Text.Length > 0, txtPrecio.Text, "0"))
        Dim tarj As New frmSelValeDescuento(p, tam, importeAcobrarEnProductos)
        If tarj.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' idfpago de vale Descuento
            Dim importe As String = CDbl(IIf(txtPrecio.Text.Length > 0, txtPrecio.Text, "0"))
            _idVenta = FPago_ValeDescuento
            ' Sums every voucher in the shared list, not only the one just chosen.
            Dim importeValeDescuento As Double = ObtenerImporteValesDescuento()
            lblInfoValeDescuento.Text = "Pagar : " & importeValeDescuento & " € con Vale"
            lblInfoValeDescuento.Visible = True

            ' Si el importe de el/los vale(s) de descuento cubre el precio a pagar 
            ' se simula un boton Aceptar para no necesitar añadir el boton vale descuento
            If importeValeDescuento >= importe Then
                ' Se actualiza la entrega a poner en la misma cantidad que el precio restante
                ' Se altera el color del boton a verde
                Me.lblNomFPago.Text = "VALE DESC"
                ' The Tag is set to the voucher payment method so it matches the "VALE DESC"
                ' label.
                Me.lblNomFPago.Tag = FPago_ValeDescuento
                Me.txtEntrega.Text = txtPrecio.Text
                c_ModificarColorConTag(Me.cmdAceptar, ButtonStates.c_Verde_Boton)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the total pending amount of all applied vouchers, rounded to the form's decimal
    ''' digits.
    ''' </summary>
    Public Function ObtenerImporteValesDescuento() As Double
        Dim importeVales As Double = 0

        For Each val As AppServices.AppliedVoucher In AppServices.c_ListaValesDescuento
            importeVales = importeVales + val.importe_pendiente
        Next
        ' FormatNumber returns text without grouping, so it converts back to a Double rounded to
        ' _decimalDigits.
        importeVales = FormatNumber(importeVales, _decimalDigits, TriState.False, TriState.False, TriState.False)

        Return importeVales
    End Function

    Public Sub GraboFacturaAplicadaEnValesDescuento(ByVal valeAplicado As Long, ByVal NumeroFacturaReal As Long, ByVal esBoleta As Boolean)
        ' Se aplica la factura recien creada (s'ha calculado el numfactura actual y ya esta validado)
        ' se actualiza los datos del vale en la BD de entrada,
        ' no se tiene en cuenta el importe pendiente puesto que no se van a modificar aqui las bases
        ' de los productos del vale

        Dim observ As String = "FACT" & NumeroFacturaReal & "."
        ' Receipts are tagged "BOL" and invoices "FACT", e.g. "FACT1234." for invoice 1234.
        If esBoleta Then observ = "BOL" & NumeroFacturaReal & "."
        ' The voucher's modified date is left unchanged, unlike the product return record.
        _database.Update_BD_Local(CadenasBD.c_Tabla_Vales_Desc_Entrada,
                             observ, _tienda, _migracion,
                             "CODIGO=" & valeAplicado, CadenasBD.c_NoActualizarFechaModificada)
    End Sub


    Public Sub GraboFacturaConsumidaEnValesDescuento(ByVal valeAplicado As Long, ByVal NumeroFacturaReal As Long,
                                                     ByVal importeVale As Double, ByVal esBoleta As Boolean)
        ' Se crea el importe de la factura aplicada (s'ha calculado el numfactura actual y ya esta validado)
        ' se actualiza los datos del vale en la BD de entrada,

        Dim observ As String = "FACT" & NumeroFacturaReal & "."
        If esBoleta Then observ = "BOL" & NumeroFacturaReal & "."
        ' Each part adds its own leading dot, so the text reads like "FACT12..VALE=5..Fecha=...".
        observ = observ & ".VALE=" & valeAplicado & "."
        observ = observ & ".Fecha=" & Date.Now.ToShortDateString & "."
        observ = observ & ".Hora=" & Date.Now.ToShortTimeString & "."

        _database.Insert_BD_Local(CadenasBD.c_Tabla_Vales_Desc_Salida, observ, _tienda, _migracion, "")
    End Sub


    Private Sub UpdateSaleRecord(ByVal precioVal As Double, ByVal importe As Double, ByVal idBono As Long)
        ' Funcion para grabar la devolucion del vale de descuento si se devolviese un producto
        Dim condicion As String = "CODIGO=" & idBono & " AND PRECIO=" & Replace(CStr(importe), ",", ".")
        Dim observ As String = "VALOR:" & precioVal & "."

        If precioVal = c_ValorFichero_ValeDescuento Then ' Si el devuelto es 0 poner vale descuento
            observ = observ & CadenasBD.c_valeDescuento
        End If

        _database.Update_BD_Local(CadenasBD.c_Tabla_devolucion_Prod, observ, _tienda, _migracion,
                             condicion, CadenasBD.c_ActualizarFechaModificada)
    End Sub
    Private Function GetVoucherExpiryDate(ByVal IdBono As Long) As Object
        ' Funcion para obtener la Fecha de Compra del Bono
        Dim fecha As New Date(1900, 1, 1)
        Dim consulta As String = "CODIGO=" & IdBono

        Dim br As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If br.Read Then
            If IsDBNull(br("FECHA_COMPRA")) = False Then
                fecha = br("FECHA_COMPRA")
            End If
        End If
        br.Close()
        Return fecha
    End Function

    ''' <summary>
    ''' Returns 0 and leaves precio unchanged when no return row matches the invoice.
    ''' </summary>
    Public Function ObtenerNumDevolucion(ByVal bd As ConexionBD, ByVal numFactura As Long, ByRef precio As Double) As Long
        ' Funcion para obtener el numero de la devolucion que se tendra que insertar en la BD
        ' Tambien se obtiene el precio del producto por si es un vale descuento
        Dim NumDevolucion As Long = 0
        Dim consulta As String = "NUMFACTURA=" & numFactura

        Dim br As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If br.Read Then
            ' Only the first matching row is used.
            NumDevolucion = br("ID")
            precio = br("PRECIO")
        End If
        br.Close()
        Return NumDevolucion
    End Function


    Private Function GetVoucherBalance(ByVal idBono As Long) As Double
        Dim elImporte As Double = 0
        Try
            Dim consulta As String = "CODIGO=" & idBono

            Dim br As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
            If br.Read Then
                If IsDBNull(br("IMPORTE")) = False Then
                    elImporte = br("IMPORTE")

                End If
            End If
            br.Close()
        Catch ex As Exception
            ' Any failure reads as a zero balance, the same as a voucher with nothing left.
            elImporte = 0
        End Try

        Return elImporte
    End Function


    Public Sub lanzarPrincipal()

        ' Redimensionar

        InitializeComponent()

        '***************************************************************************************
        'Poner en Azul
        _colorScheme.ColorearFormulario(Me)
        '***************************************************************************************
        'REdimensionar
        AppServices.FormLayout.ObtenerDimensiones(_anchoFormulario, _altoFormulario)
        ' Resizes from the form's current size using the dimensions read above.
        AppServices.FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, _anchoFormulario, _altoFormulario)
        ' From here on these fields hold the form's new width and height.
        _anchoFormulario = Me.Width
        _altoFormulario = Me.Height
        AppServices.Auto_Ajustable(Me)
    End Sub


End Class
