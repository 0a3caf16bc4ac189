' Computes cash figures for a cash-register listing by querying the arqueoscaja, cobroscaja and
' ajustestpv tables through bd. Each function opens a DataTableReader, reads at most one row,
' closes the reader and returns zero when no row or a null value comes back. The opening balance
' and withdrawals are computed only when Desde equals Hasta, while expenses cover the whole
' Desde–Hasta range. A non-empty tiendaSel narrows three of the queries to one store.
Imports Utilidades

Partial Public Class Listados_Caja

    Private Function CargarCajaInicialconteo() As Double
        Dim strSQL As String
        Dim dr As DataTableReader, valorRetorno As Double
        ' Quotes in Terminal are doubled so the value stays inside the SQL literal. The concept
        ' must match exactly, and only rows with no idCobro or with an idRegalo count.
        strSQL = "SELECT importe FROM arqueoscaja WHERE concepto='APERTURACajaTPV" + Replace(Terminal, "'", "''") + "' AND (idCobro IS NULL OR not idRegalo IS NULL) "

        valorRetorno = 0

        ' A multi-day range skips the query and returns 0.
        If Me.Desde = Me.Hasta Then
            dr = bd.ConsultaBD_DataTableReader(strSQL)
            If dr.Read Then
                ' Only the first matching row's importe is used, even if several rows match.
                valorRetorno = IIf((IsDBNull(dr.Item("importe"))), 0, dr.Item("importe"))
            End If
            dr.Close()
        End If
        Return valorRetorno
    End Function

    Private Function ConteoActivado() As Boolean
        Dim dr As DataTableReader
        Dim valorRetorno As Boolean = False

        dr = bd.ConsultaBD_DataTableReader("SELECT conteoCaja FROM ajustestpv")
        If dr.Read Then
            If Not (IsDBNull(dr.Item("conteoCaja"))) Then

                ' Only the exact value "S" enables counting; null, empty, lowercase "s" or any
                ' other text leaves it False.
                If dr.Item("conteoCaja").ToString.Length > 0 Then
                    If dr.Item("conteoCaja").ToString = "S" Then
                        valorRetorno = True
                    End If
                End If
            End If
        End If
        dr.Close()
        Return valorRetorno
    End Function

    Private Function ObtenerCajaInicial() As Double
        Dim strSQL As String
        Dim dr As DataTableReader
        Dim cajaInicial As Double = 0

        strSQL = ""

        If Me.Desde = Me.Hasta Then

            ' The trailing % sums every concept that starts with the prefix followed by the day's
            ' date formatted with formatoFecha.
            strSQL = "SELECT SUM(importe) as saldo FROM arqueoscaja " & "WHERE concepto like 'APERTURACajaTPV" + Format(Me.Desde, formatoFecha) + "%' " & IIf(tiendaSel.Length > 0, " and (idTienda = '" + Replace(tiendaSel, "'", "''") + "')", "")

            dr = bd.ConsultaBD_DataTableReader(strSQL)
            If dr.Read Then
                cajaInicial = IIf((IsDBNull(dr.Item("saldo"))), 0, dr.Item("saldo"))
            End If
            dr.Close()
        End If
        Return cajaInicial
    End Function

    Private Function ObtenerRetiradas() As Double
        Dim strSQL As String
        Dim dr As DataTableReader
        Dim retiradasTotal As Double = 0

        strSQL = ""

        If Me.Desde = Me.Hasta Then
            ' pagos<0 keeps only outgoing movements, so the result is zero or negative.
            strSQL = "SELECT SUM(pagos) as saldo FROM cobroscaja " & "WHERE pagos<0 " & "AND fecha='" & Format(Me.Desde, formatoFecha) & "' "  ' NO SALDRA NADA SI LA CAJA NO SE ABRIO ESE MISMO DIA
            If tiendaSel <> "" Then
                strSQL = strSQL & " and (idTienda = '" & Replace(tiendaSel, "'", "''") & "')"
            End If
            dr = bd.ConsultaBD_DataTableReader(strSQL)
            If dr.Read Then
                retiradasTotal = IIf((IsDBNull(dr.Item("saldo"))), 0, dr.Item("saldo"))
            End If
            dr.Close()
        End If
        Return retiradasTotal
    End Function

    Private Function ObtenerGastos() As Double
        Dim strSQL As String
        Dim dr As DataTableReader
        Dim gastosTotal As Double
        gastosTotal = 0
        strSQL = ""

        ' Sums cash payments with an empty remoto over every date from Desde to Hasta inclusive,
        ' with no single-day restriction.
        strSQL = "SELECT SUM(pagos) as saldo FROM cobroscaja " & "WHERE remoto='' " & "and formaPago='EFE-Efectivo' " & "AND (fecha >='" & Format(Me.Desde, formatoFecha) & "' " & "AND fecha <='" & Format(Me.Hasta, formatoFecha) & "') " ' NO SALDRA NADA SI LA CAJA NO SE ABRIO ESE MISMO DIA

        If tiendaSel <> "" Then
            strSQL = strSQL & " and (idTienda = '" & Replace(tiendaSel, "'", "''") & "')"
        End If

        dr = bd.ConsultaBD_DataTableReader(strSQL)
        If dr.Read Then
            gastosTotal = IIf((IsDBNull(dr.Item("saldo"))), 0, dr.Item("saldo"))
        End If
        dr.Close()

        Return gastosTotal
    End Function

End Class
