' Builds the daily cash report as one ticket-width text and stores it in ReportOutput. The Sub
' reads totals from the Obtener* helpers and from shared members such as ExtraIncome, Balance,
' PaymentTotals, Summary and CashClosureId. It lays each figure out with TextoDetalle, TextoCentro
' or textoDerecha at numCaracteresImp columns. Sections are appended in a fixed order: header,
' opening cash and sales, debt collections, expected cash, expenses, withdrawals and returns, real
' cash, the difference, payment methods, pending debts, vouchers, an optional closure count, taxes
' and observations. Option Strict Off lets ObtenerConteoCierreCaja's String result be assigned to
' a Double.
Option Strict Off
Imports Utilidades
Imports Resources

Partial Public Class Listados_Caja

    '_____________________________________________________________________________________________________
    '/////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Sub CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto_nuevo()
        Dim imp As Double = 0
        Dim impr As Double = 0
        Dim impcajainicial As Double = 0
        Dim imppagovale As Double = 0
        Dim ticket, detalleventasnormales, detalleventasboletas, detalleboletas, dcobros, dvales, devoluciones, tcaja, tdeudas, tfinejercicio, tcliente As String
        Dim espacioseparador As String
        espacioseparador = ""
        Dim totalcaja As Double = 0
        Dim realcaja As Double = 0
        Dim importedeudas As Double = 0

        ' These four amounts are fetched once, before any text is built, because each is used
        ' again further down: imp and impr both as printed lines and inside realcaja,
        ' impcajainicial both as the opening line and inside totalcaja, and imppagovale in the
        ' voucher section.
        imp = ObtenerGastos() 'Pagos
        impr = ObtenerRetiradas() 'Retiradas de efectivo a cajon
        impcajainicial = ObtenerCajaInicial()
        imppagovale = ObtenerEmisionDeVales()

        '//////////////////////////////////////////CABECERA//////////////////////////////////////////////

        ticket = Emp_Nombre & StringPool.DecodeString(73421)
        ticket = ticket & espacio & StringPool.DecodeString(73421)
        ticket = ticket & StringPool.DecodeString(73421)

        ' Each header line is centred to the printer width; the second one shows FromDate and
        ' ToDate through ToShortDateString, so the date layout follows the current culture.
        ticket = ticket & TextoCentro(StringPool.DecodeString(71818), numCaracteresImp) & StringPool.DecodeString(73421)
        ticket = ticket & TextoCentro(StringPool.DecodeString(78466) & FromDate.ToShortDateString & StringPool.DecodeString(78479) & ToDate.ToShortDateString, numCaracteresImp) & StringPool.DecodeString(73421)
        ticket = ticket & StringPool.DecodeString(73421)

        ticket = ticket & StringPool.DecodeString(78496)

        ' The bound is inclusive, so the separator gets numCaracteresImp + 1 pieces; with
        ' numCaracteresImp 32 it has 33 pieces. The same separator is reused for every section
        ' break below.
        For a As Integer = 0 To numCaracteresImp
            espacioseparador = espacioseparador & StringPool.DecodeString(78531)
        Next

        ticket = ticket & espacioseparador & StringPool.DecodeString(73421)

        ' Summary chooses between the totalised and the detailed sales listing; both results are
        ' appended as text in the same position.
        If Summary = True Then
            detalleventasnormales = ObtenerVentasTotalizado()  'Ventas/ingresos normales
        Else
            detalleventasnormales = ObtenerVentas()  'Ventas/ingresos normales
        End If

        ' Despite its name, this line carries the opening cash amount impcajainicial, and it is
        ' printed before the sales text.
        detalleventasboletas = TextoDetalle(0, StringPool.DecodeString(5843), impcajainicial, numCaracteresImp, True)

        ' When either flag is set, the text from ObtenerVentasBoletas follows the normal sales;
        ' otherwise it is never requested.
        If (FacturasPeruChile = True Or Doblenumeracion = True) Then
            detalleboletas = ObtenerVentasBoletas()
            ticket = ticket & detalleventasboletas & StringPool.DecodeString(73421) & detalleventasnormales & StringPool.DecodeString(73421) & detalleboletas
        Else
            ticket = ticket & detalleventasboletas & StringPool.DecodeString(73421) & detalleventasnormales
        End If

        dcobros = ObtenerCobrosDeudas()  'Cobros de deudas
        ticket = ticket & dcobros
        ' Expected cash is the opening cash plus ExtraIncome, e.g. 100 + 250 = 350.
        totalcaja = (impcajainicial + ExtraIncome)
        ticket = ticket & textoDerecha(StringPool.DecodeString(78534), numCaracteresImp) & StringPool.DecodeString(73421)
        '_____________________________________________________________________________________________________
        ticket = ticket & TextoDetalle(0, StringPool.DecodeString(78555), CDbl(totalcaja), numCaracteresImp, False) & StringPool.DecodeString(73421)
        ticket = ticket & StringPool.DecodeString(78574)
        ticket = ticket & espacioseparador & StringPool.DecodeString(73421)
        '_____________________________________________________________________________________________________
        tdeudas = TextoDetalle(0, StringPool.DecodeString(71710), -(imp), numCaracteresImp, False) ' Textos de las columnas
        ' This line and the one above print expenses and withdrawals with their sign flipped,
        ' while realcaja adds imp and impr unchanged.
        tcliente = TextoDetalle(0, StringPool.DecodeString(71723), -(impr), numCaracteresImp, False)
        ticket = ticket & tdeudas & StringPool.DecodeString(73421) & tcliente

        devoluciones = ObtenerDevoluciones()
        ticket = ticket & StringPool.DecodeString(73421) & devoluciones
        '_____________________________________________________________________________________________________
        realcaja = imp + impr + Balance
        ticket = ticket & textoDerecha(StringPool.DecodeString(78534), numCaracteresImp) & StringPool.DecodeString(73421)
        ' realcaja is imp + impr + Balance, and the difference printed next is totalcaja minus
        ' realcaja. For example, with imp 20, impr 30 and Balance 200, realcaja is 250, and
        ' against a totalcaja of 350 the difference is 100.
        ticket = ticket & TextoDetalle(0, StringPool.DecodeString(78609), realcaja, numCaracteresImp, False) & StringPool.DecodeString(73421)
        ticket = ticket & espacioseparador & StringPool.DecodeString(73421)
        '_____________________________________________________________________________________________________
        Dim total As Double = totalcaja - realcaja

        '---------------------------------------------------------------------
        ' group by de cobrostarjeta 

        ticket = ticket & TextoDetalle(0, StringPool.DecodeString(78626), total, numCaracteresImp, False)
        ticket = ticket & espacioseparador & StringPool.DecodeString(73421)
        '_____________________________________________________________________________________________________
        ticket = ticket & StringPool.DecodeString(78637)
        ticket = ticket & espacioseparador & StringPool.DecodeString(73421)
        ' Each entry of PaymentTotals gives one line, with its key as the label and its value as
        ' the amount, in the collection's own enumeration order.
        For Each pair As KeyValuePair(Of String, Double) In PaymentTotals
            ticket = ticket & TextoDetalle(0, pair.Key, pair.Value, numCaracteresImp, True) & StringPool.DecodeString(73421)
        Next
        'itotales y subtotales
        importedeudas = Obtenerdeudaspendientes()
        tcaja = TextoDetalle(0, StringPool.DecodeString(78682), CDbl(importedeudas), numCaracteresImp, True)
        ticket = ticket & tcaja & StringPool.DecodeString(73421)
        '----------------------------------------------------------------------------------------------------
        Dim dvaleDescuentos As String = ObtenerCobrosValesDescuento()
        ' ObtenerCobrosValesDescuento returns text that is already formatted, while the gift
        ' amount is formatted here; the two are joined with no break between them and share one
        ' trailing line break.
        Dim dmonederoRegalos As String = TextoDetalle(0, StringPool.DecodeString(78717), ObtenerCobrosTRegalo(), numCaracteresImp, True)
        ticket = ticket & dvaleDescuentos & dmonederoRegalos & StringPool.DecodeString(73421)

        dvales = TextoDetalle(0, StringPool.DecodeString(78736), imppagovale, numCaracteresImp, True)
        ticket = ticket & dvales & StringPool.DecodeString(73421)

        '_____________________________________________________________________________________________________
        If CashClosureId > -1 Then    ' SI ES DISTINTO DE TODAS LAS TIENDAS MIRAR SI ESTÁ EN CIERRE CAJA
            ticket = ticket & espacioseparador & StringPool.DecodeString(73421)
            ticket = ticket & StringPool.DecodeString(78763)
            ticket = ticket & espacioseparador & StringPool.DecodeString(73421)
            Dim importeconteoefectivo As Double = ObtenerConteoCierreCaja()
            ' dvales is reused here; its earlier text has already been appended, so overwriting it
            ' has no effect on the voucher line.
            dvales = TextoDetalle(0, StringPool.DecodeString(78810), importeconteoefectivo, numCaracteresImp, True)
            ticket = ticket & dvales & StringPool.DecodeString(73421)
        End If
        '_____________________________________________________________________________________________________

        ticket = ticket & StringPool.DecodeString(78825)

        ticket = ticket & StringPool.DecodeString(78874)
        ticket = ticket & espacioseparador & StringPool.DecodeString(73421)
        '_____________________________________________________________________________________________________
        tfinejercicio = Obtenertotalesimpuestos()
        ticket = ticket & tfinejercicio
        '_____________________________________________________________________________________________________   

        ticket = ticket & StringPool.DecodeString(73421) & ObtenerObservaciones()

        ' ReportOutput is assigned only once, after the whole text has been assembled.
        ReportOutput = ticket
    End Sub

    ''' <summary>
    ''' Returns the counted cash for the closure in CashClosureId, or 0 when CashClosureId is
    ''' negative, when no row is found, or when the field is DBNull.
    ''' </summary>
    Public Function ObtenerConteoCierreCaja() As String
        Dim importeconteoefectivo As Double = 0

        If CashClosureId > -1 Then    ' SI ES DISTINTO DE TODAS LAS TIENDAS MIRAR SI ESTÁ EN CIERRE CAJA
            ' The closure id is appended directly to the query text.
            Dim consul3 As String = StringPool.DecodeString(70887) & CashClosureId
            Dim sqlres3 As System.Data.DataTableReader = Connection.ConsultaBD_DataTableReader(consul3)
            ' Only the first row is read; any further rows are ignored.
            If sqlres3.Read Then
                ' A DBNull field is mapped to 0 before CDbl, so a closure with no recorded count
                ' prints 0.
                importeconteoefectivo = CDbl(IIf(IsDBNull(sqlres3.Item(StringPool.DecodeString(71363))) = True, 0, sqlres3.Item(StringPool.DecodeString(71363))))
            End If
        End If
        Return importeconteoefectivo
    End Function


End Class
