' Handles paying a sale with vouchers. The apply button first checks that the typed voucher number
' is not already in _appliedVouchers. AplicaVale then looks the voucher up in the vales table,
' subtracts its amount from the remaining total shown in txtTotal and adds a record to that list.
' When a voucher cannot be applied, the button shows the invoice number stored in its Devolucion
' column, if there is one, together with its expiry date. If a voucher brings the total to zero,
' the sale is finished straight away. SavePaymentDetails spreads a voucher payment over line rows
' in proportion to the share of the voucher used, then calls UpdateVoucherRecord.
Imports Utilidades.BD_Remota
Imports Utilidades.CadenasConexion
Imports Utilidades.Varios
Imports VB = Microsoft.VisualBasic
Imports Ticket.GeneraPDF
Imports Utilidades.GestorLOGS
Imports System.Net.Mail
Imports ServicioCorreos.EnviarEmail
Imports Utilidades.OrdenacionArrayList
Imports PuntoVenta.Facturacion_Electronica_Clases
Imports ConfRegional.RutinasRegionales
Imports App

Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    'Datos para cuando paga con vale el cliente

#Region "Vales. Gestion de los vales aplicados a la venta"
    ''' <summary>
    ''' The duplicate check runs before AplicaVale so the same voucher cannot be discounted twice in
    ''' one sale; on success the exit button is hidden, the number is remembered and the voucher
    ''' panel is closed.
    ''' </summary>
    Private Sub cmdAplicaVale_Click(sender As Object, e As EventArgs) Handles cmdAplicaVale.Click
        If txtnumVale.Text.Length > 0 Then
            Dim numFactura As Long = 0
            Dim fechaFactura As String = ""
            Dim empFactura As String = ""
            ' 1900-01-01 is the "no expiry" marker; AplicaVale writes the same value when
            ' caducidad is NULL.
            Dim fCaducidad As Date = New Date(1900, 1, 1)

            If ExisteNumValeEnLista(CLng(txtnumVale.Text)) = False Then
                If AplicaVale(txtnumVale.Text, numFactura, fechaFactura, empFactura, fCaducidad) Then
                    cmdSalirCobrar.Visible = False
                    _lastVoucherNumber = CLng(txtnumVale.Text)
                    HideVoucherPanel(cmdCancelaVale, EventArgs.Empty)

                    ' When the voucher covers everything left to pay (for example a total of 30
                    ' and a voucher of 50, which leaves a total of 0), payment form 0 is selected
                    ' and the sale ends without further input.
                    If CDbl(txtTotal.Text) = 0 Then
                        SeleccionFPago(0, "")
                        cmdTerminarVenta_Click(cmdTerminarVenta, EventArgs.Empty)
                    End If
                Else
                    ' AplicaVale fills numFactura only for a matching voucher whose importe is not
                    ' above zero, so the invoice panel appears only in that case.
                    If numFactura > 0 Then
                        Panel3.Visible = True
                        lblFactura.Text = CStr(numFactura)
                        lblEmpleado.Text = empFactura
                        lblFecha.Text = fechaFactura
                        lblCaducidad.Text = fCaducidad.ToShortDateString()
                        ' The marker date means there is no expiry, so the label is left blank.
                        If fCaducidad = New Date(1900, 1, 1) Then lblCaducidad.Text = ""
                    Else
                        Panel3.Visible = False
                    End If

                    ' This query has no conPago or noCobrar filter, so the expiry date is also
                    ' shown for vouchers that AplicaVale rejected.
                    Dim caducidad As String = ObtenerCaducidadVale(txtnumVale.Text)
                    If caducidad.Length > 0 Then
                        MsgBox("" & txtnumVale.Text & "" & caducidad & "", MsgBoxStyle.Exclamation)
                    Else
                        MsgBox("", MsgBoxStyle.Exclamation)
                    End If

                    frNoExisteVale.Visible = True
                    txtnumVale.Focus()
                End If
            Else
                MsgBox("", MsgBoxStyle.Exclamation, "")
            End If
        Else
            lblFaltaNumero.Visible = True
            txtnumVale.Focus()
        End If
    End Sub

#Region "Funcion que devuelve la caducidad del vale"

    ''' <summary>
    ''' Returns the expiry date as dd-MM-yyyy, or an empty string when the voucher is not found or
    ''' has no date; Val turns non-numeric text into 0 before CLng.
    ''' </summary>
    Function ObtenerCaducidadVale(numvale As String) As String
        Dim tCaducidad As String = ""

        'Monto el SQL dependiendo de los datos
        Dim strSQL As String

        strSQL = "SELECT caducidad" &
                    " FROM Vales" &
                    " Where numvale=" & CLng(Val(numvale))


        Dim dtLocal = AppGlobals.Database.ConsultaBD_DataTableReader(strSQL)

        'Ahora ya tengo montado el sql y recorro los datos
        If dtLocal.Read() Then

            If (IsDBNull(dtLocal!caducidad) = False) Then
                Dim fecdoc As Date = dtLocal!caducidad
                tCaducidad = fecdoc.ToString("dd-MM-yyyy")
            End If

        End If

        dtLocal.Close()

        Return tCaducidad

    End Function

#End Region
    ''' <summary>
    ''' Linear scan that stops at the first record with the same number.
    ''' </summary>
    Public Function ExisteNumValeEnLista(numero As Long) As Boolean
        Dim Existe As Boolean = False

        ' Entries are matched by comparing Number with the voucher number.
        For Each dtVale As AppGlobals.VoucherRecord In _appliedVouchers
            If dtVale.Number = numero Then
                Existe = True
                Exit For
            End If
        Next

        Return Existe
    End Function

    ''' <summary>
    ''' Returns True only for a row with conPago and noCobrar both 0, importe above zero, and either
    ''' no expiry or an expiry not earlier than now. The ByRef invoice fields are filled only when
    ''' importe is not above zero.
    ''' </summary>
    Public Function AplicaVale(numvale As String, ByRef numFacturaAplicada As Long, ByRef fechaFacturaAplicada As String, ByRef empFactAplicada As String, ByRef fcaducidad As Date) As Boolean
        Dim aplicado As Boolean = False


        'Miro que importe queda de único pago de la venta
        Dim impPagoVenta As Double
        ' An empty total counts as zero to pay.
        impPagoVenta = CDbl(IIf(txtTotal.Text.Length > 0, txtTotal.Text, "0,00"))

        'Ahora miro si esta y de que factura es
        Dim strSQL = "SELECT v.*" &
                " FROM vales v" &
                " WHERE v.numvale = " & CLng(Val(numvale)) &
                " AND v.conPago = 0" &
                " AND v.noCobrar = 0"


        Dim dtLocal = AppGlobals.Database.ConsultaBD_DataTableReader(strSQL)

        'Ahora ya tengo montado el sql y recorro los datos
        If dtLocal.Read() Then
            If (IsDBNull(dtLocal!importe) = False) Then
                If IsDBNull(dtLocal!caducidad) Then fcaducidad = #1/1/1900# Else fcaducidad = dtLocal!caducidad

                If (dtLocal!importe > 0) Then
                    ' Example: an expiry of yesterday fails the test, so aplicado stays False and
                    ' nothing changes.
                    If (fcaducidad = #1/1/1900#) Or ((fcaducidad < Date.Now) = False) Then
                        aplicado = True


                        Dim importeVale As Double = 0
                        'Calculo el descuento
                        _voucherDiscount = dtLocal!importe
                        _voucherValue = _voucherDiscount

                        'El descuento no puede ser mayor que el pago
                        If _voucherDiscount >= impPagoVenta Then
                            _voucherLeftover = Math.Round(_voucherDiscount - impPagoVenta, 2)
                            _voucherDiscount = impPagoVenta
                            impPagoVenta = 0
                            ' txtTotal still holds the pre-voucher total here, because it is only
                            ' overwritten below.
                            importeVale = CDbl(IIf(txtTotal.Text.Length > 0, txtTotal.Text, "0,00"))
                        Else
                            _voucherLeftover = 0
                            impPagoVenta = impPagoVenta - _voucherDiscount
                            importeVale = dtLocal!importe
                        End If

                        'Ahora meto el importe
                        txtTotal.Text = FormatNumber(impPagoVenta, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)


                        cmdPagoTarjetaRegalo.Visible = True

                        ' The placeholder is replaced the first time; after that, later vouchers
                        ' leave the text unchanged.
                        lblInfoVale.Text = lblInfoVale.Text.Replace("@@DESCVALE@@", FormatNumber(dtLocal!importe, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))

                        ' Stores the number, the amount actually used, the leftover, the full
                        ' value and the discount. ExisteNumValeEnLista matches on the number.
                        _appliedVouchers.Add(New AppGlobals.VoucherRecord(CLng(numvale), importeVale, _voucherLeftover, _voucherValue, _voucherDiscount))
                    End If

                Else
                    'Buscamos en la factura
                    numFacturaAplicada = dtLocal!Devolucion

                    'Creamos el SQL...
                    strSQL = "SELECT f.ffactura, f.horaFactura, f.empTicket " &
                                " FROM facturas f" &
                                " WHERE f.numFactura=" & numFacturaAplicada

                    ' dtLocal now refers to the invoice reader, which is the one closed at the end
                    ' of this function.
                    dtLocal = AppGlobals.Database.ConsultaBD_DataTableReader(strSQL)

                    If dtLocal.Read Then
                        fechaFacturaAplicada = dtLocal!ffactura & " " & dtLocal!horaFactura
                        empFactAplicada = dtLocal!empTicket
                    End If

                End If
            End If

        End If

        dtLocal.Close()

        Return aplicado

    End Function

#Region "Funcion que me devuelve el importe de un vale en concreto"
    ''' <summary>
    ''' Reads importe with no paid or blocked filter. It returns 0 when the voucher is missing, its
    ''' importe is NULL or the query throws.
    ''' </summary>
    Private Function GetVoucherAmount2(numvale As Long) As Double
        Dim retorno As Double = 0.0

        Try
            Dim tSQL As String = "Select v.*"
            tSQL += " From vales v"
            tSQL += " Where v.numvale = " & numvale

            Dim dtLocal = AppGlobals.Database.ConsultaBD_DataTableReader(tSQL)

            If (dtLocal.Read) Then
                If (IsDBNull(dtLocal!importe) = False) Then
                    retorno = dtLocal!importe
                End If
            End If

            dtLocal.Close()

        Catch ex As Exception
            retorno = 0
        End Try

        Return retorno
    End Function
#End Region

    ''' <summary>
    ''' porcentajeVale is the share of the voucher covered by this payment: paying 25 of a 50
    ''' voucher gives 50. Each row then takes that share of its line amount, so a line of 40 gets
    ''' 20, which is added to its current importe. The row's cost is reduced by the same share.
    ''' </summary>
    Private Sub SavePaymentDetails(numVale As Long, importePago As Double)
        Dim tabla As String = ""
        Dim importeLinea, importeTarjeta, descuentoCoste, ajusteCoste, coste, redondeo, parteVale, restoRedondeo, porcentajeVale As Double

        Dim importeVale As Double = GetVoucherAmount(numVale)
        ' With a zero voucher value, porcentajeVale stays 0 and no line gets a voucher part.
        If importeVale > 0 Then porcentajeVale = importePago / importeVale * 100

        Dim strSQL As String = "" & tabla & "" & numVale
        Dim dtLocal = AppGlobals.Database.ConsultaBD_DataTableReader(strSQL)
        Dim campos As String

        While dtLocal.Read()
            importeLinea = dtLocal("")
            parteVale = importeLinea * (porcentajeVale / 100)
            importeTarjeta = Math.Round(parteVale + IIf(IsDBNull(dtLocal!importe), 0, dtLocal!importe), 2)
            redondeo = Math.Round(restoRedondeo, 2)
            coste = IIf(IsDBNull(dtLocal("")), 0, dtLocal(""))
            descuentoCoste = coste * (porcentajeVale / 100)
            coste = Math.Round(coste - descuentoCoste + ajusteCoste, 2)

            campos = "" & (importeLinea - importeTarjeta) & ""
            campos = campos & "" & importeTarjeta & ""
            campos = campos & "" & redondeo & ""
            campos = campos & "" & coste & ""

            AppGlobals.Database.Update_BD_Local(tabla, campos, "", False, "" & numVale & "" & dtLocal(""), False, "", "", "", 0)
        End While

        dtLocal.Close()

        ' Runs once all line rows have been rewritten.
        UpdateVoucherRecord(numVale)
    End Sub
#End Region
End Class
