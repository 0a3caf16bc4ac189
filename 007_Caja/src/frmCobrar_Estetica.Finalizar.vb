Imports App
Imports Utilidades

' Lo que el cobro llama: el cierre de la venta (FinalizarVenta, y el de la venta de una tarjeta
' regalo o de un ingreso de dinero depósito), las comprobaciones de esas ventas, el teclado en pantalla y los nombres
' de las columnas de vales y tarjetas que graba (nombres elegidos aquí).
Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    Private Const _TABLA_VALES_DESCUENTO_APLICADOS As String = "Dtos_Regalo_Aplicados"
    Private Const _DTO_ID As String = "Dto_Id"
    Private Const _DTO_FACTURA_AUXILIAR As String = "Dto_Factura_Auxiliar"
    Private Const _DTO_FACTURA_AUXILIAR_BOLETA As String = "Dto_Factura_Auxiliar_Boleta"
    Private Const _DTO_FACTURA_CONSUMIDORA As String = "Dto_Factura_Consumidora"
    Private Const _DTO_FACTURA_BOLETA_CONSUMIDORA As String = "Dto_Factura_Boleta_Consumidora"
    Private Const _DTO_APLICADO As String = "Dto_Aplicado"
    Private Const _DTO_FECHA_UTILIZACION As String = "Dto_Fecha_Utilizacion"
    Private Const _DTO_HORA_USUARIO_APLICA As String = "Dto_Hora_Usuario_Aplica"
    Private Const _TABLA_TARJETAREGALO As String = "TarjetasRegalo"
    Private Const _CLITARJETA_ID As String = "numtarjetaregalo"
    Private Const _CLITARJETA_FACTURA_APLICADA As String = "facturaaplicada"

    ' Longitud del texto con la que Intro termina el cobro desde una caja de importe (vacía).
    Private _longitudCodigosTEXT As Integer

    ' Tamaño de la ventana de impresión del ticket, el mismo que da la del presupuesto.
    Private ReadOnly Textos As New Size(310, 360)

    ''' <summary>
    ''' Graba la venta cobrada con los métodos de Venta: número de factura (el de la venta ya cerrada si se modifica),
    ''' cabecera con la forma de pago, detalle, deuda, consumo de dinero depósito, vales y tarjeta regalo usados;
    ''' después borra la venta temporal y abre el cajón, imprime o envía el ticket según las marcas.
    ''' </summary>
    Private Sub FinalizarVenta()
        Dim bd As ConexionBD = AppGlobals.Database
        Dim numVenta As Long = AppGlobals.CurrentSaleNumber
        _isReceipt = AppGlobals.DocumentType = "B"

        Dim numFacturaCerrada As Long = 0
        Dim ventaYaCerrada As Boolean = AppGlobals.CurrentSale.VentaYaCerrada(bd, numVenta, numFacturaCerrada, _isReceipt)
        _invoiceId = If(ventaYaCerrada, numFacturaCerrada, AppGlobals.CurrentSale.ObtenerNumFacReal(bd, _isReceipt))

        _totalAmount = ImporteDe(txtTotal)
        _changeAmount = ImporteDe(txtCambio)
        Dim pagoTarjeta As Double = 0
        If frPagoMixto.Visible Then
            pagoTarjeta = ImporteDe(txtMixtoTarjeta)
            _cashAmount = ImporteDe(txtMixtoEfectivo) + pagoTarjeta
        Else
            _cashAmount = ImporteDe(txtEntrega)
            If CStr(lblNomFPago.Tag) = CStr(BotonOpcionesVentaTipo.btnPagaraVisaVenta) Then pagoTarjeta = _totalAmount
        End If

        Dim pagoVales As Double = 0
        For Each vale As AppGlobals.VoucherRecord In _appliedVouchers
            pagoVales += vale.AmountUsed
        Next

        AppGlobals.CurrentSale.GrabarCabecera_Factura(bd, AppGlobals.CurrentUser, _invoiceId, numVenta, CStr(lblNomFPago.Tag), pagoTarjeta, ventaYaCerrada, _isDeposit, _saleDate, txtObsVenta.Text, pagoVales, _appliedAmount, _isReceipt, 0, _bonoDendaAmount)
        AppGlobals.CurrentSale.GrabarDetalle_FacturaCompartida(bd, _invoiceId, numVenta, _isReceipt)

        ' Lo que falta por cobrar queda como deuda del cliente.
        If _generateDebt Then AppGlobals.CurrentSale.GenerarDeuda(bd, _invoiceId, obtenerValorPendiente(), _isReceipt)

        If _amountPaid > 0 AndAlso _cachedCustomer IsNot Nothing Then
            AppGlobals.CurrentSale.GuardarConsumoDinDep(bd, _invoiceId, _cachedCustomer.Id, _amountPaid, _isReceipt)
            AppGlobals.CurrentSale.VentaConDinDeposito(bd, _invoiceId, _amountPaid)
        End If

        For Each vale As AppGlobals.VoucherRecord In _appliedVouchers
            SavePaymentDetails(vale.Number, vale.AmountUsed)
            GraboFacturaConsumidaEnValesDescuento(vale.Number, _invoiceId, vale.AmountUsed, _isReceipt)
        Next

        If _appliedAmount > 0 Then
            GraboFacturaAplicadaEnTarjetaRegalo(_clientId, _invoiceId)
            GraboinformacionVentaenTarjetaRegalo(_clientId, _invoiceId, _appliedAmount, _giftCardAmount, _saleDate)
        End If

        AppGlobals.CurrentSale.BorrarVentaTemporal(bd, numVenta, AppGlobals.CurrentUser, _isReceipt)

        If chk_Cajetin.Checked Then AppGlobals.CurrentSale.AbrirCajetin(bd, AppGlobals.Connection)
        If chkTicketEmail.Checked Then EnviarEmail(_invoiceId, CorreoCliente())
    End Sub

    ''' <summary>
    ''' Venta de una tarjeta regalo: la tarjeta se graba con el total cobrado, la forma de pago elegida, el cliente y el
    ''' empleado; la venta se cierra después como cualquier otra.
    ''' </summary>
    Private Sub FinalizarTarjetaRegalo()
        AppGlobals.CurrentSale.GuardarTarjetaRegalo(AppGlobals.Database, ImporteDe(txtTotal), CInt(Val(lblNomFPago.Tag)), CInt(_customerId), CInt(Val(_employee.Code)))
        FinalizarVenta()
    End Sub

    ''' <summary>
    ''' Ingreso de dinero depósito: el importe se graba como depósito del cliente y se suma a su saldo; la venta se
    ''' cierra después como cualquier otra.
    ''' </summary>
    Private Sub FinalizarDineroDeposito()
        Dim importe As Double = ImporteDe(txtTotal)
        AppGlobals.CurrentSale.GuardarDineroDeposito(AppGlobals.Database, importe, CInt(Val(lblNomFPago.Tag)), CInt(_customerId), CInt(Val(_employee.Code)))
        AppGlobals.CurrentSale.AumentarDinDeposito(AppGlobals.Database, _customerId, importe)
        FinalizarVenta()
    End Sub

    ''' <summary>Cierto si la venta en curso es la de una tarjeta regalo (lleva su línea).</summary>
    Private Function ComprobarPagoVale() As Boolean
        Return VentaTieneItem(AppGlobals.CurrentSale.CrearItemTarjetaRegalo(0))
    End Function

    ''' <summary>Cierto si la venta en curso es un ingreso de dinero depósito (lleva su línea).</summary>
    Private Function ComprobarPagoRegalo() As Boolean
        Return VentaTieneItem(AppGlobals.CurrentSale.CrearItemDinDeposito(0))
    End Function

    Private Function VentaTieneItem(item As AppGlobals.ItemRecord) As Boolean
        Dim tiene As Boolean = False
        If item.Code.Length = 0 Then Return tiene
        Dim dtr As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader("SELECT Clave_Servicio FROM vCajaVentas WHERE Num_Venta = " & AppGlobals.CurrentSaleNumber & " AND Estatus<>'ELIMINADO'")
        If dtr Is Nothing Then Return tiene
        While dtr.Read
            If dtr("Clave_Servicio").ToString = item.Code Then tiene = True
        End While
        dtr.Close()
        Return tiene
    End Function

    ''' <summary>Entregar un vale en lugar de efectivo: la venta se termina como con el botón de terminar.</summary>
    Private Sub LanzarEfectivoVale(sender As Object, e As EventArgs)
        cmdTerminarVenta_Click(sender, e)
    End Sub

    ''' <summary>Teclado en pantalla: escribe el texto de la tecla en la última caja de importe con el foco.</summary>
    Private Sub EscribirTeclado(tecla As Object)
        If _amountTextBox Is Nothing Then _amountTextBox = txtEntrega
        _amountTextBox.SelectedText = tecla.Text
    End Sub

    ' Correo del cliente de la venta, donde se envía el ticket.
    Private Function CorreoCliente() As String
        Dim correo As String = ""
        If _cachedCustomer Is Nothing Then Return correo
        Dim dtr As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader("SELECT correo FROM cliente WHERE cod_cliente = " & _cachedCustomer.Id)
        If dtr IsNot Nothing Then
            If dtr.Read AndAlso Not IsDBNull(dtr("correo")) Then correo = dtr("correo")
            dtr.Close()
        End If
        Return correo
    End Function

    Private Shared Function ImporteDe(caja As TextBox) As Double
        Return If(caja.Text.Length > 0, CDbl(caja.Text), 0)
    End Function

End Class

''' <summary>Formato de las fechas que el cobro escribe en el texto de sus consultas: el de la configuración regional.</summary>
Friend Module M_Utilidades
    Public Function ObtenerFormatoFecha() As String
        Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
    End Function
End Module
