' Builds the data for a sales listing of one service (codServicio) over the range Desde to Hasta,
' optionally limited to one shop (tiendaSel). A report table is loaded through an OleDb adapter
' whose insert command is generated from its select. Queries on bd then count records, and up to
' three row sets are mapped column by column into new rows of that table while running totals
' grow. The new rows are pushed with one Update, after which the totals, a heading line and
' optional translated labels are written as separate statements through bdInformes. All state is
' local except the form-level filters and flags the method reads.
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Takes no arguments and returns nothing; its whole result is what it writes to the report
    ''' database. It reads Desde, Hasta, tiendaSel, codServicio, List_Completo, impuestoincluido,
    ''' migracion and idiomaTrad from the enclosing class.
    ''' </summary>
    Private Sub CrearListadoVentasUnServicio()

        Dim strSQL As String = ""
        Dim reader As DataTableReader

        ' Venta keeps 0 unless the range is a single day, in which case the first query below sets
        ' it.
        Dim Venta As Double = 0
        Dim NumCanceladas As Long = 0
        Dim TotalDev As Double = 0
        Dim TotalAppE As Double = 0
        Dim TotalAppR As Double = 0
        Dim MontoImpReemb As Double = 0
        Dim MontoImpReducc As Double = 0

        ' This statement runs on the report connection before the table is filled below.
        bdInformes.GrabacionBD(nk(15502))

        Dim datos11 As DataTable = New DataTable
        ' The command builder derives the insert command from the adapter's select.
        ' GetInsertCommand(True) names parameters after columns where possible, and it is assigned
        ' explicitly so Update can insert.
        Dim dataAdapter11 As OleDbDataAdapter = New OleDbDataAdapter(nk(15547), conexionInformes)
        Dim commandBuilder11 As New OleDbCommandBuilder(dataAdapter11)

        dataAdapter11.InsertCommand = commandBuilder11.GetInsertCommand(True)
        ' Fill gives datos11 its schema, which NewRow needs for the column-name assignments in the
        ' loops. Rows loaded here are Unchanged, so Update will not insert them again.
        dataAdapter11.Fill(datos11)

        ' lo siguiente es cuando los dos dias son iguales
        If Desde = Hasta Then
            ' Only the first returned row is read, so at most one value reaches Venta.
            strSQL = nk(15592) & Format(Desde, formatoFecha) & nk(103581) & tiendaSel & nk(16086)
            reader = bd.ConsultaBD_DataTableReader(strSQL)
            If reader.Read Then
                Venta = reader.Item(nk(16417))
            End If
        End If

        ' This is the first of up to three counting queries whose results are added into
        ' NumCanceladas. The shop clause is appended only when tiendaSel is not empty. For
        ' example, results of 3, DBNull and 2 give 5, because a DBNull counts as 0.
        strSQL = nk(105525) + Format(Desde, formatoFecha) & nk(18096) + Format(Hasta, formatoFecha) & nk(18111)
        If tiendaSel <> "" Then strSQL = strSQL & nk(18114) & tiendaSel & nk(59793)

        reader = bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read Then
            NumCanceladas += IIf(IsDBNull(reader.Item(nk(18815))), 0, reader.Item(nk(18815)))
        End If
        reader.Close()

        ' Same date range as the query above, but the shop clause uses a different connector.
        strSQL = nk(105711) & Format(Desde, formatoFecha) & nk(18096) + Format(Hasta, formatoFecha) & nk(18111)
        If tiendaSel <> "" Then strSQL = strSQL & nk(22121) & tiendaSel & nk(59793)

        reader = bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read Then
            NumCanceladas += IIf(IsDBNull(reader.Item(nk(18815))), 0, reader.Item(nk(18815)))
        End If
        reader.Close()

        ' The third count only runs for the full listing, matching the third row source further
        ' down.
        If List_Completo Then
            strSQL = nk(105905) & Format(Desde, formatoFecha) & nk(18096) + Format(Hasta, formatoFecha) & nk(18111)
            If tiendaSel <> "" Then strSQL = strSQL & nk(25339) & tiendaSel & nk(59793)

            reader = bd.ConsultaBD_DataTableReader(strSQL)
            If reader.Read Then
                NumCanceladas += IIf(IsDBNull(reader.Item(nk(18815))), 0, reader.Item(nk(18815)))
            End If
            reader.Close()
        End If

        ' This is the first of the row sources. With a shop filter, tiendaSel is embedded three
        ' times, and codServicio is appended after a fixed fragment. The three row loops repeat
        ' the same mapping, so a change to one must be made in all three.
        strSQL = nk(122633) & Format(Desde, formatoFecha) & nk(18096) + Format(Hasta, formatoFecha) & nk(18111)
        If tiendaSel <> "" Then strSQL = strSQL & nk(18114) & tiendaSel & nk(108573) & tiendaSel & nk(108634) & tiendaSel & nk(59793)
        strSQL = strSQL + nk(123809)
        strSQL = strSQL & nk(242971) & codServicio
        strSQL = strSQL & nk(18252)
        reader = bd.ConsultaBD_DataTableReader(strSQL)
        While reader.Read
            Dim nuevaFila1 As DataRow = datos11.NewRow
            nuevaFila1(nk(16150)) = reader.Item(nk(18352))
            nuevaFila1(nk(16163)) = reader.Item(nk(18373))
            ' The same source field fills two target columns.
            nuevaFila1(nk(16182)) = reader.Item(nk(18373))
            nuevaFila1(nk(16197)) = reader.Item(nk(18386))
            nuevaFila1(nk(56139)) = reader.Item(nk(111302))
            nuevaFila1(nk(111325)) = reader.Item(nk(25740))
            nuevaFila1(nk(111432)) = reader.Item(nk(25664))
            nuevaFila1(nk(16225)) = reader.Item(nk(22479))
            nuevaFila1(nk(16263)) = reader.Item(nk(25688))
            nuevaFila1(nk(16276)) = reader.Item(nk(18462))
            nuevaFila1(nk(16289)) = reader.Item(nk(18578))
            ' When amounts include tax, net is amount minus both tax fields and tax is their sum:
            ' 121 with taxes 21 and 0 gives net 100, tax 21. Otherwise the amount is already net,
            ' and the column first filled from a separate field is overwritten with amount plus
            ' taxes: 100 + 21 gives 121.
            If impuestoincluido Then
                nuevaFila1(nk(16304)) = reader.Item(nk(18633)) - (reader.Item(nk(18646)) + reader.Item(nk(18663)))
                nuevaFila1(nk(16323)) = reader.Item(nk(18646)) + reader.Item(nk(18663))
            Else
                nuevaFila1(nk(16304)) = reader.Item(nk(18633))
                nuevaFila1(nk(16323)) = reader.Item(nk(18646)) + reader.Item(nk(18663))
                nuevaFila1(nk(56139)) = reader.Item(nk(18633)) + (reader.Item(nk(18646)) + reader.Item(nk(18663)))
            End If
            ' Rows whose type field matches one of three codes feed the totals. Excluded are rows
            ' with the first code and a value of 2 in the field also copied to column nk(111325).
            ' TotalDev adds the raw amount.
            If reader.Item(nk(25753)) = nk(25774) Or reader.Item(nk(25753)) = nk(25777) Or reader.Item(nk(25753)) = nk(25780) Then
                If reader.Item(nk(25740)) = 2 And reader.Item(nk(25753)) = nk(25774) Then
                    ' lo aparco
                Else
                    TotalDev += reader.Item(nk(18633))
                    ' The second code always counts 1. The others add the quantity field that was
                    ' also copied into the row, so a quantity of 3 adds 3.
                    If reader.Item(nk(25753)) = nk(25777) Then
                        TotalAppE += 1
                    Else
                        TotalAppE = TotalAppE + (1 * reader.Item(nk(25664)))
                    End If
                End If
            End If
            ' The first and third codes get one fixed pair of labels. For the third code, the
            ' description is also prefixed with a fixed fragment.
            If reader.Item(nk(25753)) = nk(25774) Or reader.Item(nk(25753)) = nk(25780) Then
                nuevaFila1(nk(16361)) = nk(111545)
                nuevaFila1(nk(16379)) = nk(18319)
                If reader.Item(nk(25753)) = nk(25780) Or reader.Item(nk(25753)) = nk(25836) Then nuevaFila1(nk(16225)) = nk(124099) & reader.Item(nk(22479))
            ElseIf reader.Item(nk(25753)) = nk(25777) Then
                nuevaFila1(nk(16361)) = nk(124122)
                nuevaFila1(nk(16379)) = nk(124125)
                ' The second code prefixes the description with a session count from
                ' Principal.ObtenerNumSesionesBono. This is looked up by the same key written to
                ' two columns above, so each such row costs one extra database call.
                nuevaFila1(nk(16225)) = Principal.ObtenerNumSesionesBono(bd, reader.Item(nk(18373))) & nk(124156) & reader.Item(nk(22479))
            End If
            ' When this field equals 4, the description is replaced with another prefix. Because
            ' this check runs last, it overrides any prefix set just above.
            If reader.Item(nk(18578)) = 4 Then
                nuevaFila1(nk(16225)) = nk(22448) & reader.Item(nk(22479))
            End If
            ' Rows.Add leaves the row in the Added state, which is what makes the later Update
            ' insert it.
            datos11.Rows.Add(nuevaFila1)

        End While
        reader.Close()

        ' The second row source uses the same filters and the same per-row mapping as the first.
        ' Its shop clause uses the connector from the second count query.
        strSQL = nk(124169) & Format(Desde, formatoFecha) & nk(18096) + Format(Hasta, formatoFecha) & nk(18111)
        If tiendaSel <> "" Then strSQL = strSQL & nk(22121) & tiendaSel & nk(108573) & tiendaSel & nk(108634) & tiendaSel & nk(59793)
        strSQL = strSQL + nk(125397)
        strSQL = strSQL & nk(244498) & codServicio
        strSQL = strSQL & nk(22267)
        reader = bd.ConsultaBD_DataTableReader(strSQL)
        ' Totals keep growing across all three loops, so a record returned by more than one source
        ' is counted each time.
        While reader.Read
            Dim nuevaFila2 As DataRow = datos11.NewRow
            nuevaFila2(nk(16150)) = reader.Item(nk(18352))
            nuevaFila2(nk(16163)) = reader.Item(nk(18373))
            nuevaFila2(nk(16182)) = reader.Item(nk(18373))
            nuevaFila2(nk(16197)) = reader.Item(nk(18386))
            nuevaFila2(nk(56139)) = reader.Item(nk(111302))
            nuevaFila2(nk(111325)) = reader.Item(nk(25740))
            nuevaFila2(nk(111432)) = reader.Item(nk(25664))
            nuevaFila2(nk(16225)) = reader.Item(nk(22479))
            nuevaFila2(nk(16263)) = reader.Item(nk(25688))
            nuevaFila2(nk(16276)) = reader.Item(nk(18462))
            nuevaFila2(nk(16289)) = reader.Item(nk(18578))
            If impuestoincluido Then
                nuevaFila2(nk(16304)) = reader.Item(nk(18633)) - (reader.Item(nk(18646)) + reader.Item(nk(18663)))
                nuevaFila2(nk(16323)) = reader.Item(nk(18646)) + reader.Item(nk(18663))
            Else
                nuevaFila2(nk(16304)) = reader.Item(nk(18633))
                nuevaFila2(nk(16323)) = reader.Item(nk(18646)) + reader.Item(nk(18663))
                nuevaFila2(nk(56139)) = reader.Item(nk(18633)) + (reader.Item(nk(18646)) + reader.Item(nk(18663)))
            End If
            If reader.Item(nk(25753)) = nk(25774) Or reader.Item(nk(25753)) = nk(25777) Or reader.Item(nk(25753)) = nk(25780) Then
                If reader.Item(nk(25740)) = 2 And reader.Item(nk(25753)) = nk(25774) Then
                    ' lo aparco
                Else
                    TotalDev += reader.Item(nk(18633))
                    If reader.Item(nk(25753)) = nk(25777) Then
                        TotalAppE += 1
                    Else
                        TotalAppE = TotalAppE + (1 * reader.Item(nk(25664)))
                    End If
                End If
            End If
            If reader.Item(nk(25753)) = nk(25774) Or reader.Item(nk(25753)) = nk(25780) Then
                nuevaFila2(nk(16361)) = nk(111545)
                nuevaFila2(nk(16379)) = nk(18319)
                If reader.Item(nk(25753)) = nk(25780) Or reader.Item(nk(25753)) = nk(25836) Then nuevaFila2(nk(16225)) = nk(124099) & reader.Item(nk(22479))
            ElseIf reader.Item(nk(25753)) = nk(25777) Then
                nuevaFila2(nk(16361)) = nk(124122)
                nuevaFila2(nk(16379)) = nk(124125)
                nuevaFila2(nk(16225)) = Principal.ObtenerNumSesionesBono(bd, reader.Item(nk(18373))) & nk(124156) & reader.Item(nk(22479))
            End If
            If reader.Item(nk(18578)) = 4 Then
                nuevaFila2(nk(16225)) = nk(22448) & reader.Item(nk(22479))
            End If
            datos11.Rows.Add(nuevaFila2)

        End While
        reader.Close()

        ' The third row source only runs for the full listing. Its date clause closes with a
        ' different fragment from the other two sources.
        If List_Completo Then

            strSQL = nk(125703) & Format(Desde, formatoFecha) & nk(18096) + Format(Hasta, formatoFecha) & nk(16016)
            If tiendaSel <> "" Then strSQL = strSQL & nk(25339) & tiendaSel + nk(25436) & tiendaSel & nk(114374) & tiendaSel & nk(16086)
            strSQL = strSQL + nk(127267)
            strSQL = strSQL & nk(244751) & codServicio
            strSQL = strSQL & nk(25495)
            reader = bd.ConsultaBD_DataTableReader(strSQL)
            While reader.Read
                Dim nuevaFila3 As DataRow = datos11.NewRow
                nuevaFila3(nk(16150)) = reader.Item(nk(18352))
                nuevaFila3(nk(16163)) = reader.Item(nk(18373))
                nuevaFila3(nk(16182)) = reader.Item(nk(18373))
                nuevaFila3(nk(16197)) = reader.Item(nk(18386))
                nuevaFila3(nk(56139)) = reader.Item(nk(111302))
                nuevaFila3(nk(111325)) = reader.Item(nk(25740))
                nuevaFila3(nk(111432)) = reader.Item(nk(25664))
                nuevaFila3(nk(16225)) = reader.Item(nk(22479))
                nuevaFila3(nk(16263)) = reader.Item(nk(25688))
                nuevaFila3(nk(16276)) = reader.Item(nk(18462))
                nuevaFila3(nk(16289)) = reader.Item(nk(18578))
                If impuestoincluido Then
                    nuevaFila3(nk(16304)) = reader.Item(nk(18633)) - (reader.Item(nk(18646)) + reader.Item(nk(18663)))
                    nuevaFila3(nk(16323)) = reader.Item(nk(18646)) + reader.Item(nk(18663))
                Else
                    nuevaFila3(nk(16304)) = reader.Item(nk(18633))
                    nuevaFila3(nk(16323)) = reader.Item(nk(18646)) + reader.Item(nk(18663))
                    nuevaFila3(nk(56139)) = reader.Item(nk(18633)) + (reader.Item(nk(18646)) + reader.Item(nk(18663)))
                End If
                If reader.Item(nk(25753)) = nk(25774) Or reader.Item(nk(25753)) = nk(25777) Or reader.Item(nk(25753)) = nk(25780) Then
                    If reader.Item(nk(25740)) = 2 And reader.Item(nk(25753)) = nk(25774) Then
                        ' lo aparco
                    Else
                        TotalDev += reader.Item(nk(18633))
                        If reader.Item(nk(25753)) = nk(25777) Then
                            TotalAppE += 1
                        Else
                            TotalAppE = TotalAppE + (1 * reader.Item(nk(25664)))
                        End If
                    End If
                End If

                If reader.Item(nk(25753)) = nk(25774) Or reader.Item(nk(25753)) = nk(25780) Then
                    nuevaFila3(nk(16361)) = nk(111545)
                    nuevaFila3(nk(16379)) = nk(18319)
                    If reader.Item(nk(25753)) = nk(25780) Or reader.Item(nk(25753)) = nk(25836) Then nuevaFila3(nk(16225)) = nk(124099) & reader.Item(nk(22479))
                ElseIf reader.Item(nk(25753)) = nk(25777) Then
                    nuevaFila3(nk(16361)) = nk(124122)
                    nuevaFila3(nk(16379)) = nk(124125)
                    nuevaFila3(nk(16225)) = Principal.ObtenerNumSesionesBono(bd, reader.Item(nk(18373))) & nk(124156) & reader.Item(nk(22479))
                End If
                If reader.Item(nk(18578)) = 4 Then
                    nuevaFila3(nk(16225)) = nk(22448) & reader.Item(nk(22479))
                End If
                ' In this loop, the two label columns are overwritten after the code-based branch.
                ' As a result, every row from this source carries the same labels, while the
                ' totals above still depend on its code.
                nuevaFila3(nk(16361)) = nk(25852)
                nuevaFila3(nk(16379)) = nk(25855)
                datos11.Rows.Add(nuevaFila3)
            End While
            reader.Close()
        End If


        ' Unlike NumCanceladas, TotalAppR is replaced, not added to. A DBNull result leaves it at
        ' 0, and if no row comes back it keeps its initial 0.
        strSQL = nk(114593) & Format(Desde, formatoFecha) & nk(18096) + Format(Hasta, formatoFecha) & nk(16016)
        If tiendaSel <> "" Then strSQL = strSQL & nk(114733) & tiendaSel & nk(16086)
        reader = bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read Then
            TotalAppR = IIf(IsDBNull(reader.Item(nk(83019))), 0, reader.Item(nk(83019)))
        End If

        ' One Update inserts every row added by the loops through the generated insert command. It
        ' must follow all loops, because later additions would not be sent.
        dataAdapter11.Update(datos11)

        Dim valor As Integer
        ' Each total is turned into text by Replace, with one fragment substituted for another,
        ' and then concatenated into a statement. The value is therefore embedded as literal text,
        ' not passed as a parameter. Each return value overwrites valor.
        valor = bdInformes.GrabacionBD(nk(37338) & Replace(TotalDev, nk(37405), nk(815)))
        valor = bdInformes.GrabacionBD(nk(37538) & Replace(TotalAppE, nk(37405), nk(815)))
        ' Venta is written even for multi-day ranges, where it is still 0.
        valor = bdInformes.GrabacionBD(nk(37601) & Replace(Venta, nk(37405), nk(815)))
        valor = bdInformes.GrabacionBD(nk(37666) & Replace(NumCanceladas, nk(37405), nk(815)))
        valor = bdInformes.GrabacionBD(nk(37731) & Replace(MontoImpReemb, nk(37405), nk(815)))
        valor = bdInformes.GrabacionBD(nk(37796) & Replace(TotalAppR, nk(37405), nk(815)))

        ' The heading combines Emp_Nombre, espacio and both dates. ToShortDateString formats the
        ' dates in the current culture.
        valor = bdInformes.GrabacionBD(nk(37861) & Emp_Nombre & nk(37922) & espacio & nk(37989) & Desde.ToShortDateString & nk(38054) & Hasta.ToShortDateString & nk(18111))

        If migracion Then
            ' This shop statement is only written when migracion is set, even though tiendaSel is
            ' also used in the query filters above.
            valor = bdInformes.GrabacionBD(nk(38119) & tiendaSel & nk(16086))
        End If
        ' When the language differs from the compared value, each label is passed through
        ' Principal.traducirTexto and written in its own statement: 26 statements in total, each
        ' with its own lookup on bd.
        If idiomaTrad <> nk(43321) Then
            valor = bdInformes.GrabacionBD(nk(117979) & Principal.traducirTexto(bd, nk(43401)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(118038) & Principal.traducirTexto(bd, nk(18373)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(44054) & Principal.traducirTexto(bd, nk(43530)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(118151) & Principal.traducirTexto(bd, nk(43604)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(118210) & Principal.traducirTexto(bd, nk(18445)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(44148) & Principal.traducirTexto(bd, nk(43739)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(44236) & Principal.traducirTexto(bd, nk(43813)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(44346) & Principal.traducirTexto(bd, nk(43887)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(44450) & Principal.traducirTexto(bd, nk(43963)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43974) & Principal.traducirTexto(bd, nk(44033)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43412) & Principal.traducirTexto(bd, nk(44113)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43471) & Principal.traducirTexto(bd, nk(44207)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43545) & Principal.traducirTexto(bd, nk(44295)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43621) & Principal.traducirTexto(bd, nk(44405)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43680) & Principal.traducirTexto(bd, nk(44611)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43754) & Principal.traducirTexto(bd, nk(44833)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43828) & Principal.traducirTexto(bd, nk(44931)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(43904) & Principal.traducirTexto(bd, nk(105439)) & nk(16086))
            ' These two labels append the short-date form of Desde or Hasta after the translated
            ' text, in the current culture, like the heading.
            valor = bdInformes.GrabacionBD(nk(44946) & Principal.traducirTexto(bd, nk(40642)) & nk(40345) & Desde.ToShortDateString & nk(16086))
            valor = bdInformes.GrabacionBD(nk(45005) & Principal.traducirTexto(bd, nk(45064)) & nk(40345) & Hasta.ToShortDateString & nk(16086))
            ' The remaining labels follow the same pattern: a fixed fragment, the translated text
            ' and a closing fragment.
            valor = bdInformes.GrabacionBD(nk(105466) & Principal.traducirTexto(bd, nk(129301)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(45075) & Principal.traducirTexto(bd, nk(129328)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(118454) & Principal.traducirTexto(bd, nk(118437)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(118560) & Principal.traducirTexto(bd, nk(118513)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(118646) & Principal.traducirTexto(bd, nk(129437)) & nk(16086))
            valor = bdInformes.GrabacionBD(nk(118722) & Principal.traducirTexto(bd, nk(129454)) & nk(16086))
        End If

    End Sub

End Class
