' Writes one detail record per row returned for NumFactura. Each row's columns are joined into a
' labelled text record, glosa2_abono, which is inserted through bd at the end of that row's pass.
' Before that insert, a category column chosen by looked-up names decides which extra local
' updates, message inserts, BonoActivo checks and repeated ExecuteSaleUpdate calls also run.
' Option Compare Text makes every string "=" in these category checks case-insensitive.
Option Compare Text

Imports Utilidades
Imports Microsoft.VisualBasic.CompilerServices
Imports Caja.App

Partial Public Class Venta

    ''' <summary>
    ''' NumFactura only drives the query. numFacturaReal feeds ReadSaleValue, the record text, the
    ''' message and ExecuteSaleUpdate. esBoleta is used only by ReadSaleValue, and numAbono only
    ''' appears in the record text.
    ''' </summary>
    Public Sub GrabarDetalle_Abono(bd As ConexionBD, numAbono As Long, NumFactura As Long, numFacturaReal As Long, esBoleta As Boolean)
        ' Read once before the loop, so every row's BonoActivo call gets the same orden.
        Dim orden As Long = ReadSaleValue(bd, numFacturaReal, esBoleta)
        Dim mensaje As String = ""
        Dim error_grabar As Integer
        Dim codigo_error As Integer
        Dim glosa2_abono As String = ""

        ' The query text is the looked-up prefix with the numeric NumFactura appended directly.
        Dim sql As String = TextLookup.GetString(127383) & NumFactura

        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        While dr.Read()
            ' The record is rebuilt from scratch for each row, so nothing from an earlier row
            ' carries into the next insert.
            glosa2_abono = TextLookup.GetString(6677) & numFacturaReal & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(127496) & numAbono & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(6705) & dr.Item(TextLookup.GetString(4680)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(6720) & dr.Item(TextLookup.GetString(787)) & TextLookup.GetString(6702)
            ' The quantity column is negated before use, so a stored -2 is written as 2; the same
            ' negation is repeated at each later use of that column.
            glosa2_abono = glosa2_abono & TextLookup.GetString(109077) & -dr.Item(TextLookup.GetString(109096)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(27845) & -dr.Item(TextLookup.GetString(900)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(27860) & dr.Item(TextLookup.GetString(109113)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(27881) & dr.Item(TextLookup.GetString(1330)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(6840) & dr.Item(TextLookup.GetString(109132)) & TextLookup.GetString(6702)
            ' Each of these three IIf lines maps a column to one of two looked-up numbers,
            ' depending on whether the column equals a third one. IIf evaluates both result
            ' arguments whatever the test gives.
            glosa2_abono = glosa2_abono & TextLookup.GetString(109155) & IIf(dr.Item(TextLookup.GetString(1382)) = NumberLookup.ReadInt32(55024), NumberLookup.ReadInt32(55032), NumberLookup.ReadInt32(55036)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(109170) & IIf(dr.Item(TextLookup.GetString(3278)) = NumberLookup.ReadInt32(55040), NumberLookup.ReadInt32(55048), NumberLookup.ReadInt32(55052)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(109201) & IIf(dr.Item(TextLookup.GetString(1580)) = NumberLookup.ReadInt32(55056), NumberLookup.ReadInt32(55064), NumberLookup.ReadInt32(55068)) & TextLookup.GetString(6702)
            ' A DBNull in this column is replaced by a looked-up text, so concatenation never sees
            ' DBNull.
            glosa2_abono = glosa2_abono & TextLookup.GetString(109212) & IIf(IsDBNull(dr.Item(TextLookup.GetString(109229))), TextLookup.GetString(5511), dr.Item(TextLookup.GetString(109229))) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(27898) & dr.Item(TextLookup.GetString(1771)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(109244) & dr.Item(TextLookup.GetString(1894)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(6928) & dr.Item(TextLookup.GetString(46941)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(6953) & dr.Item(TextLookup.GetString(4743)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(6984) & dr.Item(TextLookup.GetString(2092)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(48660) & dr.Item(TextLookup.GetString(2338)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(7032) & dr.Item(TextLookup.GetString(2423)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(109271) & dr.Item(TextLookup.GetString(2177)) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(7231) & IIf(IsDBNull(dr.Item(TextLookup.GetString(4793))), NumberLookup.ReadInt32(55072), dr.Item(TextLookup.GetString(4793))) & TextLookup.GetString(6702)
            glosa2_abono = glosa2_abono & TextLookup.GetString(7267) & IIf(IsDBNull(dr.Item(TextLookup.GetString(4845))), NumberLookup.ReadInt32(55076), dr.Item(TextLookup.GetString(4876))) & TextLookup.GetString(6702)
            ' Only rows whose category column matches this looked-up text get the quantity update
            ' and the message insert below.
            If dr.Item(TextLookup.GetString(2092)) = TextLookup.GetString(10509) Then

                Dim num_Compramed As String = ""

                num_Compramed = ""
                ' Both values add the negated row quantity to a stored figure for the row's code.
                ' For example, a stored 10 and a row quantity of -2 give 12.
                num_Compramed = num_Compramed & TextLookup.GetString(127517) & (ReadCantidadByCode(bd, dr.Item(TextLookup.GetString(4680))) + -dr.Item(TextLookup.GetString(109096))) & TextLookup.GetString(6702)
                num_Compramed = num_Compramed & TextLookup.GetString(119316) & (ReadImpuestoByCode(bd, dr.Item(TextLookup.GetString(4680))) + -dr.Item(TextLookup.GetString(109096))) & TextLookup.GetString(6702)

                ' The update is keyed on a looked-up prefix plus the row's code column, so it
                ' targets that code's record only.
                bd.Update_BD_Local(TextLookup.GetString(75354), _
                                       num_Compramed, _
                                       _operatorCode, _
                                       _isSynced, _
                                       TextLookup.GetString(24131) & dr.Item(TextLookup.GetString(4680)), _
                                       NumberLookup.ReadInt32(55084) <> 0, _
                                       "", "", "", _
                                       NumberLookup.ReadInt32(55088))

                mensaje = ""
                mensaje = mensaje & TextLookup.GetString(119329) & dr.Item(TextLookup.GetString(4680)) & TextLookup.GetString(6702)
                mensaje = mensaje & TextLookup.GetString(119344) & dr.Item(TextLookup.GetString(787)) & TextLookup.GetString(6702)
                mensaje = mensaje & TextLookup.GetString(119359) & -dr.Item(TextLookup.GetString(109096)) & TextLookup.GetString(6702)
                ' The date comes from the machine clock and current culture at run time, not from
                ' the row.
                mensaje = mensaje & TextLookup.GetString(13838) & Date.Now.ToShortDateString() & TextLookup.GetString(6702)
                mensaje = mensaje & TextLookup.GetString(119378) & numFacturaReal & TextLookup.GetString(6702)
                mensaje &= TextLookup.GetString(127534)
                mensaje &= TextLookup.GetString(127549)

                bd.Insert_BD_Local(TextLookup.GetString(119423), mensaje, _operatorCode, _isSynced, "")

            End If

            ' EsLO starts from one looked-up flag. When the category matches neither value tested
            ' next, it keeps that flag and mensaje_lo stays empty.
            Dim EsLO As Boolean = NumberLookup.ReadInt32(55092) <> 0
            Dim mensaje_lo = ""
            ' The two category values choose different mensaje_lo texts; the second value
            ' overrides the text set for the first.
            If dr.Item(TextLookup.GetString(2092)) = TextLookup.GetString(78754) Or dr.Item(TextLookup.GetString(2092)) = TextLookup.GetString(48653) Then
                EsLO = NumberLookup.ReadInt32(55104) <> 0
                mensaje_lo = TextLookup.GetString(9597)
                If dr.Item(TextLookup.GetString(2092)) = TextLookup.GetString(48653) Then mensaje_lo = TextLookup.GetString(9557)
            End If

            If EsLO Then

                Dim id_conv_isapre As Long

                id_conv_isapre = NumberLookup.ReadInt32(55112)

                ' A True result takes no action. Only a False result writes the fixed message
                ' against id_conv_isapre.
                If BonoActivo(bd,
                              dr.Item(TextLookup.GetString(4680)),
                              orden,
                              mensaje_lo,
                              id_conv_isapre,
                              error_grabar,
                              codigo_error) Then

                Else

                    mensaje = TextLookup.GetString(106644)

                    bd.Update_BD_Local(TextLookup.GetString(122272), _
                               mensaje, _
                               TextLookup.GetString(2270), _
                               _isSynced, _
                               TextLookup.GetString(122301) & id_conv_isapre, _
                               NumberLookup.ReadInt32(55116) <> 0, _
                               "", "", "", _
                               NumberLookup.ReadInt32(55120))

                End If

                ' ExecuteSaleUpdate runs with identical arguments on every pass. The number of
                ' passes comes from the looked-up start and step and the negated quantity, and it
                ' is zero when the start exceeds that quantity with a positive step.
                For contador As Object = NumberLookup.ReadInt32(55124) To -dr.Item(TextLookup.GetString(109096)) Step NumberLookup.ReadInt32(55128)
                    ExecuteSaleUpdate(bd, id_conv_isapre, numFacturaReal)
                Next
            End If

            If dr.Item(TextLookup.GetString(2092)) = TextLookup.GetString(9502) Or dr.Item(TextLookup.GetString(2092)) = TextLookup.GetString(43430) Then
                Dim valor As Integer = NumberLookup.ReadInt32(55140)
                ' The initial valor is always overwritten. A Math method, named by a looked-up
                ' string, is called late-bound on the raw quantity column, and CInt rounds the
                ' result using banker's rounding.
                valor = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), TextLookup.GetString(127588), New Object() {dr.Item(TextLookup.GetString(109096))}, Nothing, Nothing, Nothing))

                ' The key is AppGlobals.CreditedSaleNumber rather than a row column, so every
                ' matching row updates that same record.
                bd.Update_BD_Local(TextLookup.GetString(122272), _
                                   TextLookup.GetString(127595) & valor & TextLookup.GetString(6702), _
                                   TextLookup.GetString(2270), _
                                   _isSynced, _
                                   TextLookup.GetString(29174) & AppGlobals.CreditedSaleNumber, _
                                   NumberLookup.ReadInt32(55152) <> 0, _
                                   "", "", "", _
                                   NumberLookup.ReadInt32(55156))

            End If

            ' This last field replaces DBNull with a looked-up number before it is appended.
            glosa2_abono = glosa2_abono & TextLookup.GetString(7086) & IIf(IsDBNull(dr.Item(TextLookup.GetString(2635))), NumberLookup.ReadInt32(55160), dr.Item(TextLookup.GetString(2635))) & TextLookup.GetString(6702)

            ' Exactly one record is inserted per row read, after all of that row's side updates.
            bd.Insert_BD_Local(TextLookup.GetString(127648), glosa2_abono, _operatorCode, _isSynced, "")

        End While
        dr.Close()

    End Sub

End Class
