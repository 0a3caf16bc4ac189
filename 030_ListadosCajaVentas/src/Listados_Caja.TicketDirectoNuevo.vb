' Builds the daily cash report as a plain-text ticket, with lines separated by Chr(13), and stores
' it in ListadoTextoPlano for direct printing. The main routine gathers totals from helper queries
' and writes them in order: an entries block, an exits block, the intermediate count, taxes,
' payment methods and pending amounts. ObtenerFormasPagoTarjetasRegalo adds gift-card payments
' into the shared fPago dictionary, so it must run before fPago is printed. When a closing number
' is set, ObtenerConteoCierreCaja reads the physical count, and the routine prints its difference
' from the computed count as the cash balance.
Imports Utilidades
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Collections.Generic '------> para usar Lisens, listados genéricos

Imports Listados_Caja_Ventas_Tpv.Dependencia_Funciones 'para las funciones que llaman a Principal

Partial Public Class Listados_Caja

#Region "Para Crear el fichero de texto de hay que enviar a la impresora directlamente"

    ''' <summary>
    ''' Builds the ticket by appending to Linea section by section. Totals come from helpers and
    ''' from fields such as totalDia, totalDevoluciones, totalDeposito, cobroVales and
    ''' modificacionesPositivas, which the helpers are expected to have filled before they are used
    ''' below.
    ''' </summary>
    Private Sub CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto_nuevo()
        Dim CadenaVentas As String
        Dim CadenaVentasBoletas As String
        Dim CadenaDeudas As String
        Dim CadenaDevoluciones As String
        Dim CadenaCobrosVales As String
        Dim CadenaEmisionVales As Double = 0
        Dim Texto As String
        Dim Texto2 As String
        Dim Texto3 As String
        Dim Texto4 As String
        Dim Texto5 As String
        Dim Texto6 As String '-----> Iniciamos variable, calculos para el conteo de caja en efectivo
        Dim Linea As String
        Dim gastos As Double = 0
        Dim retiradas As Double = 0
        Dim cajaInicial As Double = 0
        Dim TotalEntradas As Double = 0
        Dim TotalSalidas As Double = 0
        Dim ImporteConteoFinal As Double = 0
        Dim importe As Double = 0

        gastos = ObtenerGastos()
        retiradas = ObtenerRetiradas()

        ' A positive closing number takes the opening cash from the previous closing amount.
        ' Otherwise it comes from the cash count when counting is enabled, or from the stored
        ' opening amount.
        If numCierre > 0 Then
            cajaInicial = importeCierreAnteriror
        Else
            If ConteoActivado() Then
                cajaInicial = CargarCajaInicialconteo()
            Else
                cajaInicial = ObtenerCajaInicial()
            End If
        End If

        CadenaEmisionVales = ObtenerEmisionDeVales()

        ' The gift-card payment total is kept in a field and later counted as an exit, both on its
        ' printed line and in TotalSalidas.
        TotalPagadoConTarjetasRegalo = Principal.ObtenerTotalCobrosTarjetasRegalo(bd, Desde, Hasta, -1, tiendaSel) 'formapago solo obtiene el total cobrado por las tarjetas pero los pago los recoge por ventas. Tarjetas regalo directamente

        Dim TotalVentasTarjetasRegalo As Double = (Principal.ObtenerTotalVentasTarjetasRegalo(bd, Desde, Hasta, -1, tiendaSel))
        Dim TotalVentasDineroDepositoCuenta As Double = (Principal.ObtenerTotalVentasDineroDeposito(bd, Desde, Hasta, -1, tiendaSel))


        ' Deposit and gift-card sales are added to TotalEntradas here. Opening cash and totalDia
        ' are added further down, after the entry lines are written.
        TotalEntradas += TotalVentasDineroDepositoCuenta
        TotalEntradas += TotalVentasTarjetasRegalo

        Linea = Emp_Nombre & Chr(13) + espacio + Chr(13)
        Linea += Chr(13)
        Linea += TextoCentro("INFORME DE CAJA", numCaracteresImp) & Chr(13)
        Linea += TextoCentro("Desde " & Desde.ToShortDateString & " hasta " & Hasta.ToShortDateString, numCaracteresImp) & Chr(13)
        Linea += Chr(13)
        Linea += "ENTRADAS" & Chr(13)

        Dim QA As String = ""
        ' The loop runs from 0 to numCaracteresImp - 1, so the separator is as wide as the
        ' ticket, for example 40 dashes for 40 characters.
        For ValorColumna As Integer = 0 To numCaracteresImp - 1
            QA += "-"
        Next
        Linea += QA & Chr(13)
        If Resumido Then
            CadenaVentas = ObtenerVentasTotalizado()
        Else
            CadenaVentas = ObtenerVentas()
        End If

        'incluir total dinero a cuenta
        If TotalVentasDineroDepositoCuenta > 0 Then
            ' The sales lines pass CierreCiego as the last argument, while the opening-cash line
            ' passes False.
            CadenaVentas += TextoDetalle(0, "   Depósitos entregados", TotalVentasDineroDepositoCuenta, numCaracteresImp, True, CierreCiego) & Chr(13)
        End If

        'incluir total dinero monedero
        If TotalVentasTarjetasRegalo > 0 Then
            ' This runs only when gift-card sales are positive, so only then do gift-card payment
            ' methods reach fPago before the payment-method loop below.
            ObtenerFormasPagoTarjetasRegalo(bd)

            CadenaVentas += TextoDetalle(0, "   Vales de Regalo/Monederos", TotalVentasTarjetasRegalo, numCaracteresImp, True, CierreCiego) & Chr(13)

        End If

        Texto = TextoDetalle(0, "  Caja al Inicio del Día", cajaInicial, numCaracteresImp, True, False)


        ' Invoice and ticket sales get separate blocks when either numbering option is on.
        If FacturasPeruChile = True Or Doblenumeracion = True Then
            '----> Diferenciamos en ventas de facturas y tickets
            CadenaVentasBoletas = ObtenerVentasBoletas()

            Linea += Texto & Chr(13) & CadenaVentas & Chr(13) & CadenaVentasBoletas
        Else
            Linea += Texto & Chr(13) & CadenaVentas
        End If


        CadenaDeudas = ObtenerCobrosDeudas()

        Linea += CadenaDeudas

        ' Example: deposits 20, gift cards 30, opening cash 100 and totalDia 500 give
        ' TotalEntradas 650.
        TotalEntradas += cajaInicial + totalDia

        Linea += textoDerecha("Subtotal Entradas", numCaracteresImp) & Chr(13)
        Linea += TextoDetalle(0, "   TOTAL ENTRADAS", TotalEntradas, numCaracteresImp, False, CierreCiego) & Chr(13)

        Linea += "SALIDAS" & Chr(13)
        Linea += QA & Chr(13)
        ' The amounts are shown negated as outflows, but TotalSalidas adds them as positive
        ' values.
        Texto = TextoDetalle(0, "  Salidas de Caja", -gastos, numCaracteresImp, False, CierreCiego)
        Texto2 = TextoDetalle(0, "  Retiradas de Caja", -retiradas, numCaracteresImp, False, CierreCiego)

        Linea += Texto & Chr(13) & Texto2

        CadenaDevoluciones = ObtenerDevoluciones()

        Linea += Chr(13) & CadenaDevoluciones
        ' With False, this call gives the voucher lines for the exits block; the call with True
        ' further down gives the pending section.
        CadenaCobrosVales = ObtenerCobrosValesDescuento(False)


        Linea += Chr(13) & CadenaCobrosVales

        '------------ SE RESTAN EN EL GLOBAL DE ENTRADAS ----

        If TotalPagadoConTarjetasRegalo > 0 Then
            Linea += TextoDetalle(0, "   Devolucion Vales de Regalo/Monederos", -TotalPagadoConTarjetasRegalo, numCaracteresImp, False, CierreCiego) & Chr(13)
        End If

        Dim Texto8 As String
        If totalDeposito > 0 Then
            Texto8 = TextoDetalle(0, "   Devolucion Depositos entregados", -totalDeposito, numCaracteresImp, False, CierreCiego)
            Linea += Chr(13) & Texto8
        End If

        ' Voucher collections reduce the exits. Example: expenses 10, withdrawals 50, returns 15,
        ' deposits 5, vouchers 8 and gift-card payments 12 give 10+50+15+5-8+12 = 84.
        TotalSalidas = gastos + retiradas + totalDevoluciones + totalDeposito - Me.cobroVales + TotalPagadoConTarjetasRegalo

        Linea += textoDerecha("Subtotal Entradas", numCaracteresImp) & Chr(13)

        Linea += TextoDetalle(0, "   TOTAL SALIDAS", TotalSalidas, numCaracteresImp, False, CierreCiego) & Chr(13)
        Linea += QA & Chr(13)

        ' Continuing the example with no positive adjustments, 650 - 84 + 0 = 566.
        ImporteConteoFinal = (TotalEntradas - TotalSalidas + modificacionesPositivas)

        Linea += TextoDetalle(0, "        TOTAL ARQUEO INTERMEDIO", ImporteConteoFinal, numCaracteresImp, False, CierreCiego) & Chr(13)
        Linea += QA & Chr(13)

        Linea += Chr(13)
        Linea += ""
        Linea += QA & Chr(13)

        Texto3 = Obtenertotalesimpuestos()
        Linea += Texto3

        Linea += Chr(13)

        Linea += QA & Chr(13)

        'Mostrar las formas de pago:

        For Each pago As KeyValuePair(Of String, Double) In fPago
            Linea += TextoDetalle(0, pago.Key, pago.Value, numCaracteresImp, True, CierreCiego) & Chr(13)
        Next

        Texto4 = TextoDetalle(0, "  TOTAL DEUDAS PENDIENTES", Obtenerdeudaspendientes, numCaracteresImp, True, CierreCiego)
        Linea += Texto4 & Chr(13)

        CadenaCobrosVales = ObtenerCobrosValesDescuento(True)

        Dim Texto99 As String
        Texto99 = TextoDetalle(0, "  TOTAL PENDIENTE CARGO VALES REGALO/MONEDEROS", ObtenerCobrosTRegalo, numCaracteresImp, True, CierreCiego)

        Linea += CadenaCobrosVales & Texto99 & Chr(13)

        Texto5 = TextoDetalle(0, "  TOTAL PENDIENTE EMISIÓN VALES REGALO/MONEDEROS", CadenaEmisionVales, numCaracteresImp, True, CierreCiego)

        Linea += Texto5 & Chr(13)

        ' A closing number of 0 also enters this block, unlike the opening-cash choice above,
        ' which needs a value above 0.
        If numCierre > -1 Then
            '----- Iniciamos variable, calculos para el conteo de caja en efectivo
            Linea += QA & Chr(13)
            Linea += "CIERRE DE CAJA" & Chr(13) 'cabecera
            Linea += QA & Chr(13)
            Dim nomEmp As String = ""
            ' nomEmp is filled through ByRef, and the responsible employee line is printed only
            ' when it is non-empty.
            importe = ObtenerConteoCierreCaja(nomEmp)
            If nomEmp.Length > 0 Then
                Linea += " Responsable:     " & nomEmp & Chr(13)
            End If

            'actualizo el importe del conteo
            Texto6 = TextoDetalle(0, "CONTEO FÍSICO", importe, numCaracteresImp, True, False)
            Linea += Texto6 & Chr(13)

            ' Example: counted 570 against the computed 566 gives a difference of 4.
            Dim totalConteoFisico As Double = importe - ImporteConteoFinal

            'restar el importe pagado con pluspago o sodexo y otras formas de pago que se pagan contra caja mediante terminales
            If fPago.Keys.Contains("CONTEO FÍSICO") Then
                totalConteoFisico = totalConteoFisico - fPago("CONTEO FÍSICO")
            End If


            ' The difference is rounded to numdecimales through FormatNumber and stored back as a
            ' Double before printing.
            totalConteoFisico = FormatNumber(totalConteoFisico, numdecimales)

            Dim textCuadre As String = "CUADRE DE CAJA: "

            ' A positive difference gets an explicit "+". Negative values carry their own sign,
            ' and zero prints without a sign, so 4 shows as "+4".
            If totalConteoFisico > 0 Then
                ' The label takes 16 characters, so the amount is right-aligned in the remaining
                ' numCaracteresImp - 16.
                Linea += textCuadre & textoDerecha("+" & totalConteoFisico, numCaracteresImp - textCuadre.Length) & Chr(13)
            Else
                Linea += textCuadre & textoDerecha(totalConteoFisico, numCaracteresImp - textCuadre.Length) & Chr(13)
            End If

        End If
        Linea += Chr(13)

        '----Incluimos Observaciones del Cierre de caja.
        Linea += ObtenerObservaciones()


        ' The finished text is left in ListadoTextoPlano rather than returned.
        ListadoTextoPlano = Linea
    End Sub

    ''' <summary>
    ''' Reads gift-card collections dated between Desde and Hasta, resolves each payment-method code
    ''' to its name and adds the amounts into fPago. Rows whose code resolves to an empty name are
    ''' skipped.
    ''' </summary>
    Public Sub ObtenerFormasPagoTarjetasRegalo(bd As ConexionBD)
        Dim consultaPagosTR As String = "SELECT * " & "FROM cobrostarjetasregalo " & "WHERE " & "Fecha BETWEEN " & "'" & Format(Desde, formatoFecha) & "' AND " & "'" & Format(Hasta, formatoFecha) & "' "
        Using dtrFPTR As DataTableReader = bd.ConsultaBD_DataTableReader(consultaPagosTR)

            While dtrFPTR.Read
                Dim nomFormaPago As String = Principal.obtenerNomFormaPagoXCodigo(bd, dtrFPTR.Item("codFormaPago"))
                If nomFormaPago.Length > 0 Then
                    ' A new name becomes a new key and a repeated name accumulates, so rows of 10
                    ' and 15 for one method give 25.
                    If Not fPago.Keys.Contains(nomFormaPago) Then
                        fPago.Add(nomFormaPago, dtrFPTR.Item("importe"))
                    Else
                        fPago(nomFormaPago) += dtrFPTR.Item("importe")
                    End If
                End If
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Returns the physical count stored for closing numCierre and sets nomEmp from that row. It
    ''' gives 0 when numCierre is -1, when no row exists or when the count is null.
    ''' </summary>
    Public Function ObtenerConteoCierreCaja(ByRef nomEmp As String) As String
        Dim importe As Double = 0
        If numCierre > -1 Then

            Dim sql As String = "SELECT * " & "FROM CierreCajas " & "WHERE codCierre = " & numCierre
            Dim dtrConteo As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
            If dtrConteo.Read Then
                nomEmp = dtrConteo.Item("Empleado")

                importe = IIf(IsDBNull(dtrConteo.Item("ConteoDineroTarjeta")), 0, dtrConteo.Item("ConteoDineroTarjeta"))
            End If
        End If
        Return importe
    End Function

#End Region


End Class
