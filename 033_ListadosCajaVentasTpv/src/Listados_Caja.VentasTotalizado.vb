' Builds text sections of a cash report from sales between FromDate and ToDate, narrowed by
' terminal, cash closure and shop when those are set. Each query string is assembled from pooled
' fragments, run through Connection and read row by row, and each output line is formatted by
' TextoDetalle to numCaracteresImp width. The two sales methods also add into the shared
' ExtraIncome total and the PaymentTotals dictionary keyed by payment name. Neither method here
' resets them, so calling both, or one twice, adds to the same totals. impuestoincluido picks
' which amount column is read throughout.
Imports System.Data.SqlClient
Imports Utilidades
Imports Resources
Partial Public Class Listados_Caja

#Region "VentasTotalizadoTodasFunciones"

  ''' <summary>
  ''' Lists each matching sale with its discount and accrues ExtraIncome and PaymentTotals. It
  ''' returns only one line, the final ExtraIncome total, because Texto is overwritten after the
  ''' loop.
  ''' </summary>
  Public Function ObtenerVentasTotalizado() As String

    Dim query As String = ""
    Dim lintemrecord As System.Data.DataTableReader
    Dim Texto As String = ""
    Dim Totallin As Double
    Dim numcopias As Integer = 1000
    Dim ContDto As Integer
    Dim Ok As Boolean = False
    Dim Descuentos = 0.0

    ' The terminal clause is added only when TerminalListado is not -1. IIf evaluates both
    ' branches but yields the empty string for -1.
    query = StringPool.DecodeString(72280) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) &
      IIf(TerminalListado > -1, StringPool.DecodeString(7713) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
    ' -1 disables the closure filter, as it does the terminal filter above.
    If CashClosureId > -1 Then query = query & StringPool.DecodeString(65885) & CStr(CashClosureId)
    ' Single quotes are doubled so the shop code stays inside its SQL string literal.
    If tiendaSel <> "" Then query = query & StringPool.DecodeString(7640) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(66023) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(1098)
    query &= StringPool.DecodeString(73014)

    lintemrecord = Connection.ConsultaBD_DataTableReader(query)

    While lintemrecord.Read
      If impuestoincluido Then
        Texto = Texto & TextoDetalle(lintemrecord.Item(StringPool.DecodeString(8320)),
                                     IIf(FacturasPeruChile Or Doblenumeracion,
                                       StringPool.DecodeString(73406),
                                       StringPool.DecodeString(66438)),
                                     lintemrecord.Item(StringPool.DecodeString(37752)), numCaracteresImp, False) & StringPool.DecodeString(73421)
        ' ExtraIncome takes the same column as the printed line, so the closing total follows the
        ' listed amounts.
        ExtraIncome += lintemrecord.Item(StringPool.DecodeString(37752))
      Else
        Texto = Texto & TextoDetalle(lintemrecord.Item(StringPool.DecodeString(8320)),
                                     IIf(FacturasPeruChile Or Doblenumeracion,
                                       StringPool.DecodeString(73406),
                                       StringPool.DecodeString(66438)),
                                     lintemrecord.Item(StringPool.DecodeString(73426)), numCaracteresImp, False) & StringPool.DecodeString(73421)
        ExtraIncome += lintemrecord.Item(StringPool.DecodeString(73426))
      End If

      Dim DescuentoCobro As Double = 0
      ' TryGetAmount looks up a collection discount by the row's key. Only when it succeeds is a
      ' negative line written and the amount taken off ExtraIncome. For example, a 100 sale with a
      ' 5 discount nets 95.
      If DbQueries.TryGetAmount(Connection, lintemrecord.Item(StringPool.DecodeString(7899)), DescuentoCobro, False) Then
        Texto &= TextoDetalle(lintemrecord.Item(StringPool.DecodeString(8320)), StringPool.DecodeString(66468), -DescuentoCobro, numCaracteresImp, False) & StringPool.DecodeString(73421)
        ExtraIncome -= DescuentoCobro
      End If

      numcopias = lintemrecord.Item(StringPool.DecodeString(8083))

      ' Rows with value 3 in this column are split: a per-sale query returns name and amount
      ' lines, and each is added under its own PaymentTotals key. Other rows with a positive value
      ' in the next column go under a single name below.
      If lintemrecord.Item(StringPool.DecodeString(8083)) = 3 Then
        Dim dtr As System.Data.DataTableReader
        dtr = Connection.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & lintemrecord.Item(StringPool.DecodeString(8320)))
        While dtr.Read
          ' Add is used only for an unseen key because Dictionary.Add throws on duplicates.
          ' Repeated keys are summed instead.
          If PaymentTotals.Keys.Contains(CStr(dtr(StringPool.DecodeString(66934)))) = False Then
            PaymentTotals.Add(CStr(dtr(StringPool.DecodeString(66934))), CDbl(dtr(StringPool.DecodeString(5958))))
          Else
            PaymentTotals(CStr(dtr(StringPool.DecodeString(66934)))) += dtr(StringPool.DecodeString(5958))
          End If
        End While

      ElseIf lintemrecord.Item(StringPool.DecodeString(66959)) > 0 Then
        Dim importeFormaPago As Double
        If impuestoincluido Then
          importeFormaPago = lintemrecord.Item(StringPool.DecodeString(73426))
        Else
          importeFormaPago = lintemrecord.Item(StringPool.DecodeString(73426))
        End If

        'Dtos
        Try
          ' Each discount is taken off the payment amount only when it is positive. Any exception
          ' here is swallowed, leaving whatever subtraction already happened. For example, 50
          ' minus 5 stays 45 if reading the second column fails.
          If lintemrecord.Item(StringPool.DecodeString(66968)) > 0 Then
            importeFormaPago -= lintemrecord.Item(StringPool.DecodeString(66968))
          End If
          Dim descuentoExtra As Double = 0
          If IsDBNull(lintemrecord.Item(StringPool.DecodeString(21614))) = False Then
            descuentoExtra = lintemrecord.Item(StringPool.DecodeString(21614))
          End If
          If descuentoExtra > 0 Then
            importeFormaPago -= descuentoExtra
          End If
        Catch ex As Exception

        End Try
        ' The row's type value is resolved to the name that keys PaymentTotals.
        Dim nomd As String = DbQueries.GetStringValueOrEmpty(Connection, lintemrecord.Item(StringPool.DecodeString(8083)))
        If PaymentTotals.Keys.Contains(nomd) = False Then
          ' On the first sale for a name, a further query over the same date range for that type
          ' is summed and added once, so those rows count only with the first entry. For example,
          ' amount 43 plus query rows 10 and 4 stores 57, while later sales of that name add just
          ' their own amount.
          Dim Sql As String = StringPool.DecodeString(73449) & CStr(-2) & StringPool.DecodeString(74297) &
                lintemrecord.Item(StringPool.DecodeString(8083)) & StringPool.DecodeString(74370) &
                Format(FromDate, FormatoFecha) & StringPool.DecodeString(74445) &
                Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)

          Dim totl2 = Connection.ConsultaBD_DataTableReader(Sql)
          Totallin = 0
          While totl2.Read
            Totallin = totl2.Item(StringPool.DecodeString(74460)) + Totallin
          End While
          importeFormaPago += Totallin

          PaymentTotals.Add(nomd, importeFormaPago)
        Else
          PaymentTotals(nomd) += importeFormaPago
        End If
      End If  ' dtos descontados en cobro
    End While     'fin de facturas

    lintemrecord.Close()
    ' The detail lines built in the loop are replaced here. The caller gets one line with the
    ' accumulated ExtraIncome, including anything added before this call.
    Texto = TextoDetalle("", StringPool.DecodeString(74483), ExtraIncome, numCaracteresImp, False)


    Return Texto

  End Function

  ''' <summary>
  ''' Returns one line per row of the date-range query, also filtered by closure when one is set.
  ''' Each line carries a count, the base column as label, and a total.
  ''' </summary>
  Public Function Obtenertotalesimpuestos() As String
    Dim Cadena As String = ""
    Dim cadena2 As String = ""
    Cadena = StringPool.DecodeString(74508) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(74445) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(1036)
    If CashClosureId > -1 Then Cadena = Cadena & StringPool.DecodeString(65885) & CStr(CashClosureId)
    Cadena &= StringPool.DecodeString(75108)
    Dim dtr As System.Data.DataTableReader
    dtr = Connection.ConsultaBD_DataTableReader(Cadena)
    While dtr.Read()

      Dim cant As Integer = dtr(StringPool.DecodeString(75189))
      ' Str pads non-negative numbers with a leading space, so 5 becomes " 5".
      Dim Cantidad As String = Str(cant)
      Dim base As Double = dtr(StringPool.DecodeString(75214))
      Dim total1 As Double = dtr(StringPool.DecodeString(75243))
      ' When impuestoincluido is off, the base is added to the other column. For example, base 100
      ' and 21 print 121; otherwise the column is printed as is.
      If impuestoincluido = False Then
        total1 += base
      End If
      cadena2 &= TextoDetalle(Cantidad, dtr(StringPool.DecodeString(75214)), total1, numCaracteresImp, False) & StringPool.DecodeString(73421)
    End While
    dtr.Close()
    Return cadena2
  End Function
#End Region

#Region "VentasTotalizadoTicketBai"

  ''' <summary>
  ''' Follows the same per-sale listing and payment accrual as ObtenerVentasTotalizado, over a
  ''' different query. It returns the accumulated detail lines rather than a total and skips the
  ''' first-entry extra query.
  ''' </summary>
  Public Function ObtenerVentasBoletas() As String

    Dim Cadena As String = ""
    Dim lintemrecord As System.Data.DataTableReader
    Dim Texto As String = ""

    Cadena = StringPool.DecodeString(75268) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(74445) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) &
      IIf(TerminalListado > -1, StringPool.DecodeString(76052) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
    ' With a closure set, this clause also repeats TerminalListado, so the closure filter always
    ' carries a terminal value, including -1.
    If CashClosureId > -1 Then Cadena = Cadena & StringPool.DecodeString(76121) & CStr(CashClosureId) & StringPool.DecodeString(76194) & CStr(TerminalListado) & StringPool.DecodeString(1098)
    If tiendaSel <> "" Then Cadena = Cadena & StringPool.DecodeString(11626) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(76267) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(1098)
    Cadena &= StringPool.DecodeString(76344)
    lintemrecord = Connection.ConsultaBD_DataTableReader(Cadena)

    While lintemrecord.Read
      If impuestoincluido Then
        ' The label here depends only on FacturasPeruChile, with no Doblenumeracion check as in
        ' the totalized listing.
        Texto = Texto & TextoDetalle(lintemrecord.Item(StringPool.DecodeString(8320)),
                                     IIf(FacturasPeruChile,
                                       StringPool.DecodeString(76758),
                                       StringPool.DecodeString(76773)),
                                     lintemrecord.Item(StringPool.DecodeString(37752)), numCaracteresImp, False) & StringPool.DecodeString(73421)
        ExtraIncome += lintemrecord.Item(StringPool.DecodeString(37752))
      Else
        Texto = Texto & TextoDetalle(lintemrecord.Item(StringPool.DecodeString(8320)),
                                     IIf(FacturasPeruChile,
                                       StringPool.DecodeString(76758),
                                       StringPool.DecodeString(76773)),
                                     lintemrecord.Item(StringPool.DecodeString(73426)), numCaracteresImp, False) & StringPool.DecodeString(73421)
        ExtraIncome += lintemrecord.Item(StringPool.DecodeString(73426))
      End If

      Dim DescuentoCobro As Double = 0
      If DbQueries.TryGetAmount(Connection, lintemrecord.Item(StringPool.DecodeString(7899)), DescuentoCobro, False) Then
        Texto &= TextoDetalle(lintemrecord.Item(StringPool.DecodeString(8320)), StringPool.DecodeString(66468), -DescuentoCobro, numCaracteresImp, False) & StringPool.DecodeString(73421)
        ExtraIncome -= DescuentoCobro
      End If

      If lintemrecord.Item(StringPool.DecodeString(8083)) = 3 Then

        Dim dtr As System.Data.DataTableReader
        dtr = Connection.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & lintemrecord.Item(StringPool.DecodeString(8320)))
        While dtr.Read
          If PaymentTotals.Keys.Contains(CStr(dtr(StringPool.DecodeString(66934)))) = False Then
            PaymentTotals.Add(CStr(dtr(StringPool.DecodeString(66934))), CDbl(dtr(StringPool.DecodeString(5958))))
          Else
            PaymentTotals(CStr(dtr(StringPool.DecodeString(66934)))) += dtr(StringPool.DecodeString(5958))
          End If
        End While

      ElseIf lintemrecord.Item(StringPool.DecodeString(66959)) > 0 Then
        Dim importeFormaPago As Double
        If impuestoincluido Then
          ' Unlike ObtenerVentasTotalizado, the payment amount follows impuestoincluido, taking
          ' the same column as the printed line.
          importeFormaPago = lintemrecord.Item(StringPool.DecodeString(37752))
        Else
          importeFormaPago = lintemrecord.Item(StringPool.DecodeString(73426))
        End If

        'Dtos
        Try
          If lintemrecord.Item(StringPool.DecodeString(66968)) > 0 Then
            importeFormaPago -= lintemrecord.Item(StringPool.DecodeString(66968))
          End If
          Dim descuentoExtra As Double = 0
          If IsDBNull(lintemrecord.Item(StringPool.DecodeString(21614))) = False Then
            descuentoExtra = lintemrecord.Item(StringPool.DecodeString(21614))
          End If
          If descuentoExtra > 0 Then
            importeFormaPago -= descuentoExtra
          End If
        Catch ex As Exception

        End Try
        Dim nomd As String = DbQueries.GetStringValueOrEmpty(Connection, lintemrecord.Item(StringPool.DecodeString(8083)))
        If PaymentTotals.Keys.Contains(nomd) = False Then
          ' No further query is run here: a new name starts with just this sale's net amount.
          PaymentTotals.Add(nomd, importeFormaPago)
        Else
          PaymentTotals(nomd) += importeFormaPago
        End If
      End If
    End While
    lintemrecord.Close()
    ' Texto keeps every sale line and discount line built in the loop.
    Return Texto


  End Function
#End Region

End Class
