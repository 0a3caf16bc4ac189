' Works out the cash a user should hold for the sale day. It starts from the previous balance that
' SacarEfectivo_Ayer returns. It then runs a series of queries through cn, each filtered by
' s_Usuario and by the sale day formatted with MascFechaBD, and adds or subtracts what they
' return. The fields below must be set before ObtenerEfectivo runs, because every query string is
' built from them. The printer model picks which pair of day queries runs, and the later queries
' run in both cases.
Imports Utilidades.Utiles

Partial Public Class frm_Retiradas
    Inherits Form

    ' Declaración de variables
#Region "Variables"
    ''' <summary>
    ''' Compared by substring against the two printer classes. It must not be Nothing, or Contains
    ''' throws.
    ''' </summary>
    Private ModeloImpresora As String
    Private MascFechaBD As String
    ''' <summary>
    ''' Number of decimal places used to round the Importe amount that is subtracted.
    ''' </summary>
    Private formato_decimal As Integer
    Private cn As Utilidades.ConexionBD
    ''' <summary>
    ''' Concatenated straight into each WHERE clause as the user filter.
    ''' </summary>
    Private s_Usuario As String

#End Region

#Region "Funciones"

    ''' <summary>
    ''' The result is the previous balance plus the day's movements. For example, a previous balance
    ''' of 100, a first-branch row with Entrada 80 and Salida 30 (+50), an eventual Entrada of 10
    ''' and an Importe of 20 give 100 + 50 + 10 - 20 = 140.
    ''' </summary>
    Public Function ObtenerEfectivo() As Double
        Dim sConsultaSQL As String
        Dim Tabla As DataTableReader
        Dim nEfectivo_Ayer As Double
        Dim DiaVenta As Date = AsignarDiaVenta()
        Dim total As Double = 0
        Dim entEfectivo As Double
        Dim salEfectivo As Double
        nEfectivo_Ayer = SacarEfectivo_Ayer()

        ' Either printer class substring picks this branch. Each of its two queries adds Entrada
        ' minus Salida of its first row to the previous balance, and a DBNull column counts as
        ' zero.
        If ModeloImpresora.Contains(TPV.clases.clase1) Or ModeloImpresora.Contains(TPV.clases.clase2) Then
            'Sacamos el efectivo del día (en caja), con retiradas
            sConsultaSQL = TPV.textos.msgsConsulta(51) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " Where Usuario=" &
                ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) &
                " AND Ingreso = " & ConstanteStr(TPV.constantes.simbolo_admiracion) &
                Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
            Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
            If Tabla.Read Then
                entEfectivo = TPV.reglasPrograma.num0
                salEfectivo = TPV.reglasPrograma.num0
                If IsDBNull(Tabla("Entrada")) = False Then entEfectivo = CDbl(Tabla("Entrada"))
                If IsDBNull(Tabla("Salida")) = False Then salEfectivo = CDbl(Tabla("Salida"))
                nEfectivo_Ayer += (entEfectivo - salEfectivo)
            End If

            'Sacamos el efectivo del día (en caja), con llevadas de cocina
            sConsultaSQL = TPV.textos.msgsConsulta(52) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " Where Usuario=" &
                ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) &
                " AND Ingreso = " & ConstanteStr(TPV.constantes.simbolo_admiracion) &
                Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
            Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
            If Tabla.Read Then
                ' Reset first because this block adds with +=. Without the reset, the first
                ' query's Entrada and Salida would be counted again.
                entEfectivo = TPV.reglasPrograma.num0
                salEfectivo = TPV.reglasPrograma.num0
                If IsDBNull(Tabla("Entrada")) = False Then entEfectivo += CDbl(Tabla("Entrada"))
                If IsDBNull(Tabla("Salida")) = False Then salEfectivo += CDbl(Tabla("Salida"))
                nEfectivo_Ayer += (entEfectivo - salEfectivo)
            End If
        Else

            ' For other printer models, rows of the next two queries count their Entrada only when
            ' their Salida is above zero, and the sum goes into total instead of the previous
            ' balance.
            sConsultaSQL = TPV.textos.msgsConsulta(53) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " " &
                                "WHERE USUARIO=" & ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) & " and Ingreso = " &
                                ConstanteStr(TPV.constantes.simbolo_admiracion) & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)

            Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
            ' Every row is scanned here, not only the first.
            While Tabla.Read
                If Tabla("Salida") <> TPV.reglasPrograma.num0 And Tabla("Salida") <> TPV.reglasPrograma.num0 And Tabla("Salida") > TPV.reglasPrograma.num0 Then
                    total += Tabla("Entrada")
                End If
            End While
            Tabla.Close()

            sConsultaSQL = TPV.textos.msgsConsulta(54) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " " &
                                 "WHERE USUARIO=" & ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) & " and Ingreso = " &
                                 ConstanteStr(TPV.constantes.simbolo_admiracion) & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)

            Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
            While Tabla.Read
                If Tabla("Salida") <> TPV.reglasPrograma.num0 And Tabla("Salida") <> TPV.reglasPrograma.num0 And Tabla("Salida") > TPV.reglasPrograma.num0 Then
                    total += Tabla("Entrada")
                End If
            End While
            Tabla.Close()
        End If

        'OBTENEMOS EVENTUALES
        sConsultaSQL = TPV.textos.msgsConsulta(55) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " " &
                                "WHERE USUARIO=" & ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) & " and Ingreso = " &
                                ConstanteStr(TPV.constantes.simbolo_admiracion) & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
        Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
        If Tabla.Read Then
            ' Only the first row is read, and IIf turns a null Entrada into zero.
            total = total + CDbl(IIf(IsDBNull(Tabla("Entrada")), TPV.reglasPrograma.num0, Tabla("Entrada")))
        End If
        Tabla.Close()

        'OBTENEMOS EVENTUALES2
        sConsultaSQL = TPV.textos.msgsConsulta(56) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " " &
                                "WHERE USUARIO=" & ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) & " and Ingreso = " &
                                ConstanteStr(TPV.constantes.simbolo_admiracion) & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
        Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
        If Tabla.Read Then
            total = total + CDbl(IIf(IsDBNull(Tabla("Entrada")), TPV.reglasPrograma.num0, Tabla("Entrada")))
        End If
        Tabla.Close()

        ' This query filters by day only, not by user. Rows with a nonzero Tipo add their Entrada,
        ' and rows with Tipo zero add their Salida.
        sConsultaSQL = TPV.textos.msgsConsulta(61) & ConstanteStr(TPV.constantes.simbolo_admiracion) &
                    " Where dia=#" & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
        Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
        While Tabla.Read
            If Tabla("Tipo") <> TPV.reglasPrograma.num0 And Tabla("Tipo") <> TPV.reglasPrograma.num0 Then
                total += Tabla("Entrada")
            ElseIf Tabla("Tipo") = TPV.reglasPrograma.num0 Then
                total += Tabla("Salida")
            End If
        End While
        Tabla.Close()

        sConsultaSQL = TPV.textos.msgsConsulta(57) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " " &
            "WHERE USUARIO=" & ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) & " and Ingreso = " &
            ConstanteStr(TPV.constantes.simbolo_admiracion) & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
        ' A second fixed fragment is appended after the WHERE clause before the query runs.
        sConsultaSQL &= TPV.textos.msgsConsulta(58)
        Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
        If Tabla.Read Then
            If IsDBNull(Tabla("Importe")) = False Then
                If Tabla("Importe") > TPV.reglasPrograma.num0 Then
                    ' The amount is rounded to formato_decimal places with digit grouping turned
                    ' off, so CDbl can read the text back. With 2 places, 7.456 becomes 7.46 and
                    ' is subtracted.
                    total -= CDbl(FormatNumber(Tabla("Importe"), formato_decimal, TriState.True, TriState.False, TriState.False))
                End If
            End If
        End If
        Tabla.Close()

        sConsultaSQL = TPV.textos.msgsConsulta(59) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " " &
            "WHERE USUARIO=" & ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) & " and Ingreso = " &
            ConstanteStr(TPV.constantes.simbolo_admiracion) & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
        Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
        If Tabla.Read Then
            If IsDBNull(Tabla("Entrada")) = False Then
                If Tabla("Entrada") > TPV.reglasPrograma.num0 Then
                    ' A positive first-row Entrada from this query, and likewise from the next
                    ' one, is subtracted. A null or zero value leaves total unchanged.
                    total = total - Tabla("Entrada")
                End If
            End If
        End If
        Tabla.Close()

        sConsultaSQL = TPV.textos.msgsConsulta(60) & ConstanteStr(TPV.constantes.simbolo_admiracion) & " " &
            "WHERE USUARIO=" & ConstanteStr(TPV.constantes.simbolo_admiracion) & s_Usuario & ConstanteStr(TPV.constantes.simbolo_admiracion) & " and Ingreso = " &
            ConstanteStr(TPV.constantes.simbolo_admiracion) & Format(DiaVenta, MascFechaBD) & ConstanteStr(TPV.constantes.simbolo_admiracion)
        Tabla = cn.ConsultaBD_DataTableReader(sConsultaSQL)
        If Tabla.Read Then
            If IsDBNull(Tabla("Entrada")) = False Then
                If Tabla("Entrada") > TPV.reglasPrograma.num0 Then
                    total = total - Tabla("Entrada")
                End If
            End If
        End If
        Tabla.Close()

        ' The previous balance, already adjusted in the first branch, is combined with total only
        ' here.
        Return nEfectivo_Ayer + total
    End Function


#End Region

End Class
