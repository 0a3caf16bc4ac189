' Builds the returns and modifications part of the closing ticket. ObtenerDevoluciones queries
' each refund invoice in the Desde–Hasta range, narrowed by terminal, closing number and shop when
' those are set, and adds one detail line per invoice to the text it returns. While reading, it
' also adds to the class-level modificacionesPositivas, totalDevoluciones and fPago, so those
' totals are only complete after it has run. ConsultaConFiltro runs its query as plain text or
' with bound parameters.
Imports System.Data.OleDb
Imports Utilidades

' Partes del ticket de cierre (Listados_Caja.TicketDirectoNuevo.vb) que 030 no trae.
' ObtenerDevoluciones y ConsultaConFiltro: de la copia de esta clase en 031 (Listados_Caja.vb:468 y :1041).
' ObtenerVentasBoletas y Obtenertotalesimpuestos: la única copia (033 Listados_Caja.VentasTotalizado.vb:135/169) arma su consulta con
' textos ocultos que no están en este repositorio, así que aquí no hay consulta y no añaden líneas.
Partial Public Class Listados_Caja

    Private Function ObtenerVentasBoletas() As String
        Return String.Empty
    End Function

    Private Function Obtenertotalesimpuestos() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' With no values the query runs as plain text. Otherwise each value is bound in list order,
    ''' because OleDb "?" markers are positional, so valores must follow the order of the markers in
    ''' cad.
    ''' </summary>
    Private Function ConsultaConFiltro(bdCon As ConexionBD, cn As OleDbConnection, cad As String, valores As List(Of String)) As DataTableReader
        If valores.Count = 0 Then Return bdCon.ConsultaBD_DataTableReader(cad)
        Using cmd As New OleDbCommand(cad, cn)
            For Each valor In valores
                cmd.Parameters.AddWithValue("?", valor)
            Next
            Dim tabla As New DataTable
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(tabla)
            End Using
            ' The reader reads from the in-memory table, so it stays usable after cmd and the
            ' adapter are disposed.
            Return tabla.CreateDataReader()
        End Using
    End Function

    Private Function ObtenerDevoluciones() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim contador As Integer = 0
        Dim total As Double = 0
        Dim importeLinea As Double = 0
        Dim importeLineaImp As Double = 0
        Dim totalImp As Double = 0

        consulta = "Select detalle_abono.num_factura as numero, sum(detalle_abono.precio) as total, cabecera_abono.impuesto as totalimpuesto, cabecera_abono.pago, cabecera_abono.impuestoincluido " &
" from detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero " &
" where cabecera_abono.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "# and cabecera_abono.pago > 0 " & IIf(TerminalListado > -1, " and cabecera_abono.terminal='" & TerminalListado & "'", "")
        ' -1 means no closing filter, the same convention as TerminalListado above.
        If numCierre > -1 Then consulta = consulta & " and cabecera_abono.numcierre = " & numCierre
        Dim filtro As New List(Of String)
        ' The leading "%" matches any shop value ending in tiendaSel, so "T1" also matches "XT1".
        ' The value is added twice, once for each marker.
        If tiendaSel <> "" Then
            consulta = consulta + " and cabecera_abono.tienda like ? and detalle_abono.tienda like ?"
            filtro.Add("%" & tiendaSel)
            filtro.Add("%" & tiendaSel)
        End If
        consulta = consulta + " group by detalle_abono.num_factura, cabecera_abono.impuesto, cabecera_abono.pago, cabecera_abono.impuestoincluido order by detalle_abono.num_factura asc"
        rd = ConsultaConFiltro(bd, conexion, consulta, filtro)
        While rd.Read
            ' A null flag counts as tax included.
            Dim impincluido As Boolean = IIf(IsDBNull(rd("impuestoincluido")), True, rd("impuestoincluido"))
            If impincluido Then
                resp = resp + TextoDetalle(rd("numero"), "Modificacion", rd("total"), numCaracteresImp) + vbNewLine
                ' A positive total goes to modificacionesPositivas. Zero or negative is
                ' subtracted, so a total of -15 adds 15 to totalDevoluciones.
                If rd("total") > 0 Then
                    modificacionesPositivas = modificacionesPositivas + rd("total")
                Else
                    totalDevoluciones -= rd("total")
                End If
            Else
                ' The header tax is added to the line. A total of -10 with tax -2.1 gives -12.1,
                ' adding 12.1 to totalDevoluciones. The sign test still uses the untaxed total.
                importeLinea = rd("total")
                importeLineaImp = importeLinea + rd("totalimpuesto")
                resp = resp + TextoDetalle(rd("numero"), "Modificacion", importeLineaImp, numCaracteresImp) + vbNewLine
                If rd("total") > 0 Then
                    modificacionesPositivas += importeLineaImp
                Else
                    totalDevoluciones -= importeLineaImp
                End If
            End If

            ' Amounts are grouped by payment method name, and a new key is created the first time
            ' a name appears.
            If rd("Pago") > 0 Then
                Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                If fPago.Keys.Contains(nombreFPago) Then
                    If impincluido Then
                        fPago(nombreFPago) = fPago(nombreFPago) + rd("total")
                    Else
                        fPago(nombreFPago) = fPago(nombreFPago) + importeLineaImp
                    End If
                Else
                    fPago.Add(nombreFPago, IIf(impincluido, rd("total"), importeLineaImp))
                End If
            End If

        End While

        rd.Close()
        Return resp
    End Function
End Class
