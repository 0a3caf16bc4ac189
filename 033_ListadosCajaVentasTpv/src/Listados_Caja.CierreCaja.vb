' Builds the text sections and running totals of a cash-closing report. Each function composes a
' SQL string from the shared FromDate/ToDate range, formatted with FormatoFecha. It adds a
' terminal clause only when TerminalListado is above -1, and in most functions a store clause when
' tiendaSel is not empty. It then reads the result through Connection.ConsultaBD_DataTableReader.
' Besides its return value, a function may add into the class-level Balance, ExtraIncome or
' PaymentTotals, so a second call adds the same amounts again. The impuestoincluido flag decides
' whether amounts are read as stored or combined with a second column.
Imports Utilidades
Imports Resources

Partial Public Class Listados_Caja

#Region "#Procesar cierre caja"
    ''' <summary>
    ''' Returns one detail line per row and updates Balance and PaymentTotals as it reads. With
    ''' impuestoincluido set, the line shows the amount column negated while Balance receives the
    ''' column unchanged. Otherwise the shown value and the added value are both the negated amount
    ''' plus a second column: an amount of 10 with 2 in the second column gives -8 on the line and
    ''' -8 added to Balance.
    ''' </summary>
    Public Function ObtenerDevoluciones() As String
        Dim sqlConsulta As String = ""
        Dim tr As DataTableReader
        Dim textoFinal As String = ""
        Dim totalDevolucion As Double = 0
        Dim cantidadCobro As Double = 0

        ' The terminal clause is left out entirely when TerminalListado is -1, so rows from every
        ' terminal in the range are read.
        sqlConsulta = StringPool.DecodeString(76788) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(1036) +
            IIf(TerminalListado > -1, StringPool.DecodeString(18193) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")

        ' The closing clause embeds both CashClosureId and TerminalListado. If a closing is
        ' selected while TerminalListado is -1, the text still carries -1 as the terminal.
        If CashClosureId > -1 Then
            sqlConsulta &= StringPool.DecodeString(67602) & CStr(CashClosureId) & StringPool.DecodeString(67667) & CStr(TerminalListado) & StringPool.DecodeString(1098)
        End If

        If tiendaSel <> "" Then
            sqlConsulta &= StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(67801) & tiendaSel & StringPool.DecodeString(1098)
        End If

        ' This tail is appended after every optional filter, so any new filter must be
        ' concatenated before this line to stay ahead of it in the query.
        sqlConsulta &= StringPool.DecodeString(77352)

        tr = Connection.ConsultaBD_DataTableReader(sqlConsulta)

        Do While tr.Read()

            If impuestoincluido Then
                textoFinal &= TextoDetalle(tr.Item(StringPool.DecodeString(8320)), StringPool.DecodeString(68062), -tr.Item(StringPool.DecodeString(37752)), numCaracteresImp, False) & StringPool.DecodeString(73421)
                Balance += tr.Item(StringPool.DecodeString(37752))
            Else
                cantidadCobro = tr.Item(StringPool.DecodeString(37752))
                totalDevolucion = -cantidadCobro + tr.Item(StringPool.DecodeString(77594))
                textoFinal &= TextoDetalle(tr.Item(StringPool.DecodeString(8320)), StringPool.DecodeString(68062), totalDevolucion, numCaracteresImp, False) & StringPool.DecodeString(73421)
                Balance += totalDevolucion
            End If

            ' Only rows whose flag column is above zero reach PaymentTotals. The key is the name
            ' that DbQueries.GetStringValueOrEmpty returns for the row's account column, so rows
            ' resolving to the same name share one entry.
            If tr.Item(StringPool.DecodeString(66959)) > 0 Then
                Dim nombreCuentaCaja As String = DbQueries.GetStringValueOrEmpty(Connection, tr.Item(StringPool.DecodeString(8083)))
                ' The Contains check creates the entry on the first row for a name; later rows for
                ' that name update it instead of calling Add again.
                If Not PaymentTotals.Keys.Contains(nombreCuentaCaja) Then
                    PaymentTotals.Add(nombreCuentaCaja, tr.Item(StringPool.DecodeString(37752)))
                Else
                    If impuestoincluido Then
                        PaymentTotals(nombreCuentaCaja) -= tr.Item(StringPool.DecodeString(37752))
                    Else
                        PaymentTotals(nombreCuentaCaja) += totalDevolucion
                    End If
                End If

            End If

        Loop

        tr.Close()

        Return textoFinal
    End Function
    ''' <summary>
    ''' Sums the amount column over every returned row and returns the sum, or 0 when the query
    ''' yields no rows. It changes none of the shared totals.
    ''' </summary>
    Public Function ObtenerEmisionDeVales() As Double
        Dim sqlConsulta As String = ""
        Dim tr As DataTableReader
        Dim totalCobroVales As Double = 0

        sqlConsulta = StringPool.DecodeString(77621) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(74445) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(78091) +
            IIf(TerminalListado > -1, StringPool.DecodeString(78154) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")

        If CashClosureId > -1 Then
            sqlConsulta &= StringPool.DecodeString(67602) & CStr(CashClosureId) & StringPool.DecodeString(67667) & CStr(TerminalListado) & StringPool.DecodeString(1098)
        End If

        If tiendaSel <> "" Then
            sqlConsulta &= StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(67801) & tiendaSel & StringPool.DecodeString(1098)
        End If

        sqlConsulta &= StringPool.DecodeString(67870)

        tr = Connection.ConsultaBD_DataTableReader(sqlConsulta)

        Do While tr.Read()
            totalCobroVales += tr.Item(StringPool.DecodeString(37752))
        Loop

        tr.Close()

        Return totalCobroVales

    End Function

    ''' <summary>
    ''' Expects one aggregated row. If that row's amount is not DBNull, it produces one detail line
    ''' with 0 as the first argument and adds the amount to ExtraIncome. If no row comes back, it
    ''' produces a zero line. A row holding DBNull produces an empty string and adds nothing. Only
    ''' date, terminal and store filters apply here.
    ''' </summary>
    Public Function ObtenerCobrosValesDescuento() As String
        Dim sqlConsulta As String = ""
        Dim tr As DataTableReader
        Dim textoFinal As String = ""

        sqlConsulta = StringPool.DecodeString(68922) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) +
            IIf(TerminalListado > -1, StringPool.DecodeString(7713) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then
            sqlConsulta &= StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40483)
        End If
        tr = Connection.ConsultaBD_DataTableReader(sqlConsulta)

        If tr.Read Then
            If Not IsDBNull(tr.Item(StringPool.DecodeString(37752))) Then
                textoFinal &= TextoDetalle(0, StringPool.DecodeString(69172), IIf(IsDBNull(tr.Item(StringPool.DecodeString(37752))), 0, tr.Item(StringPool.DecodeString(37752))), numCaracteresImp, True) & StringPool.DecodeString(73421)
                ExtraIncome += IIf(IsDBNull(tr.Item(StringPool.DecodeString(37752))), 0, tr.Item(StringPool.DecodeString(37752)))
            End If
        Else
            textoFinal &= TextoDetalle(0, StringPool.DecodeString(69172), 0, numCaracteresImp, True) & StringPool.DecodeString(73421)
        End If

        tr.Close()

        Return textoFinal
    End Function
    ''' <summary>
    ''' Reads one aggregate for the date range alone, with no terminal, closing or store clause; a
    ''' missing row or a DBNull value gives 0. Visual Basic converts the Double to the String return
    ''' type on return.
    ''' </summary>
    Public Function Obtenerdeudaspendientes() As String
        Dim sqlConsulta As String = ""
        Dim tr As DataTableReader
        Dim textoFinal As String = ""
        Dim deuda As Double = 0

        sqlConsulta = StringPool.DecodeString(78215) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637)
        tr = Connection.ConsultaBD_DataTableReader(sqlConsulta)
        If tr.Read Then
            deuda = IIf(IsDBNull(tr.Item(StringPool.DecodeString(37752))), 0, tr.Item(StringPool.DecodeString(37752)))
        End If
        tr.Close()
        Return deuda

    End Function
    ''' <summary>
    ''' Returns the single aggregated amount for the range, or 0 when no row or a DBNull value is
    ''' read. It also adds the same amount to ExtraIncome, so the shared total already includes the
    ''' value the caller receives.
    ''' </summary>
    Public Function ObtenerCobrosTRegalo() As Double
        Dim sqlConsulta As String = ""
        Dim tr As DataTableReader
        Dim textoFinal As String = ""
        Dim cobrosenalbaran As Double = 0

        sqlConsulta = StringPool.DecodeString(69205) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) +
            IIf(TerminalListado > -1, StringPool.DecodeString(7713) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then
            sqlConsulta &= StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40483)
        End If
        tr = Connection.ConsultaBD_DataTableReader(sqlConsulta)

        If tr.Read Then
            If Not IsDBNull(tr.Item(StringPool.DecodeString(37752))) Then
                cobrosenalbaran += IIf(IsDBNull(tr.Item(StringPool.DecodeString(37752))), 0, tr.Item(StringPool.DecodeString(37752)))
                ExtraIncome += IIf(IsDBNull(tr.Item(StringPool.DecodeString(37752))), 0, tr.Item(StringPool.DecodeString(37752)))
            End If
        End If

        Return cobrosenalbaran
    End Function
    ''' <summary>
    ''' Produces a detail line per row and adds every amount to ExtraIncome, then distributes the
    ''' row into PaymentTotals. A row whose account column equals 3 is broken down by a second query
    ''' keyed on the row's identifier, and each sub-row adds its own amount under its own account
    ''' name. Other rows with a positive flag column add their whole amount under the name looked up
    ''' from the account column. Rows of neither kind count in ExtraIncome but not in PaymentTotals.
    ''' </summary>
    Public Function ObtenerCobrosDeudas() As String
        Dim sqlConsulta As String = ""
        Dim tr, tr2 As DataTableReader
        Dim textoFinal As String = ""

        sqlConsulta = StringPool.DecodeString(68090) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) +
            IIf(TerminalListado > -1, StringPool.DecodeString(16798) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")

        If CashClosureId > -1 Then
            sqlConsulta &= StringPool.DecodeString(68564) & CStr(CashClosureId) & StringPool.DecodeString(68625) & CStr(TerminalListado) & StringPool.DecodeString(1098)
        End If

        If tiendaSel <> "" Then
            sqlConsulta &= StringPool.DecodeString(68686) & tiendaSel & StringPool.DecodeString(68753) & tiendaSel & StringPool.DecodeString(1098)
        End If

        sqlConsulta &= StringPool.DecodeString(68820)

        tr = Connection.ConsultaBD_DataTableReader(sqlConsulta)

        Do While tr.Read()

            textoFinal &= TextoDetalle(tr.Item(StringPool.DecodeString(8320)), StringPool.DecodeString(68899), tr.Item(StringPool.DecodeString(37752)), numCaracteresImp, False) & StringPool.DecodeString(73421)
            ExtraIncome += tr.Item(StringPool.DecodeString(37752))

            If tr.Item(StringPool.DecodeString(8083)) = 3 Then
                ' The row identifier is concatenated directly onto the fixed query text, so this
                ' reader returns only the parts belonging to the current outer row.
                tr2 = Connection.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & tr.Item(StringPool.DecodeString(8320)))
                Do While tr2.Read
                    Dim nombreCuentaCaja As String = tr2.Item(StringPool.DecodeString(66934))
                    If Not PaymentTotals.Keys.Contains(nombreCuentaCaja) Then
                        PaymentTotals.Add(nombreCuentaCaja, tr2.Item(StringPool.DecodeString(5958)))
                    Else
                        PaymentTotals(nombreCuentaCaja) += tr2.Item(StringPool.DecodeString(5958))
                    End If
                Loop
            ElseIf tr.Item(StringPool.DecodeString(66959)) > 0 Then
                Dim nombreCuentaCaja As String = DbQueries.GetStringValueOrEmpty(Connection, tr.Item(StringPool.DecodeString(8083)))
                If Not PaymentTotals.Keys.Contains(nombreCuentaCaja) Then
                    PaymentTotals.Add(nombreCuentaCaja, tr.Item(StringPool.DecodeString(37752)))
                Else
                    PaymentTotals(nombreCuentaCaja) += tr.Item(StringPool.DecodeString(37752))
                End If

            End If

        Loop

        Return textoFinal

    End Function

    ''' <summary>
    ''' Starts from a fixed header text and, for each row, appends one column, a fixed separator
    ''' text, a second column and a carriage return; an empty result returns the header alone. Only
    ''' date, terminal and store filters apply.
    ''' </summary>
    Public Function ObtenerObservaciones() As String
        Dim sqlConsulta As String = ""
        Dim tr As DataTableReader
        Dim textoFinal As String = StringPool.DecodeString(78415)

        sqlConsulta = StringPool.DecodeString(70165) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) +
            IIf(TerminalListado > -1, StringPool.DecodeString(70268) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then
            sqlConsulta &= StringPool.DecodeString(22991) & tiendaSel & StringPool.DecodeString(40483)
        End If
        tr = Connection.ConsultaBD_DataTableReader(sqlConsulta)

        Do While tr.Read
            textoFinal &= tr.Item(StringPool.DecodeString(31867)) & StringPool.DecodeString(70331) & tr.Item(StringPool.DecodeString(70338)) & vbCr
        Loop
        Return textoFinal
    End Function

#End Region

End Class
