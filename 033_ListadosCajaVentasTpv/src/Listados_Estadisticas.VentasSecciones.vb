' Builds a sales-by-section report from cash-count headers and their lines in bd_anterior for the
' desde–hasta range, optionally limited to one store. It writes one row per line into a table of
' the reports database and writes the summary figures as separate statements through bdInformes. A
' single method does the work in a fixed order: a one-day opening balance, a first pass over
' joined lines, an optional second pass per header when list_completo is set, and a third pass
' whose lines are entered negated and taken off the totals. It then reads the period totals and a
' one-day closing balance, calls the table Update and writes the summary lines. The passes share
' the running accumulators (importeGrupoA to D, cantidadGrupoA, valorGrupoB, entradas,
' contArqueos) and read the class fields tiendaSel, desde, hasta, list_completo, migracion and
' tipo_Programa.
Imports System.Data.OleDb
Imports Resources
Imports Utilidades

Partial Public Class Listados_Estadisticas

    ''' <summary>
    ''' Each query is built by joining pooled SQL fragments with the formatted dates and the escaped
    ''' store. Each reader is read row by row. Detail rows are collected in memory and written in
    ''' one Update near the end. The summary figures come only after that, so a failure in any pass
    ''' leaves no detail rows and no summary lines for this run.
    ''' </summary>
    Public Sub CrearListadoVentasXSecciones()
        Dim comando As String = ""
        Dim dtrArq As DataTableReader
        Dim dtrLineas As DataTableReader
        Dim saldoArqueo As Double = 0
        Dim contArqueos As Long = 0
        Dim salidasPeriodo As Double = 0
        Dim entradasPeriodo As Double = 0
        Dim salidasExtra As Double = 0
        Dim saldoCierre As Double = 0
        Dim entradas As Double = 0
        Dim importeGrupoA As Double = 0
        Dim cantidadGrupoA As Double = 0
        Dim importeGrupoB As Double = 0
        Dim valorGrupoB As Double = 0
        Dim importeGrupoC As Double = 0
        Dim importeGrupoD As Double = 0
        Dim totalVentas As Double
        ' Doubles every apostrophe so the store value can sit inside a quoted SQL literal in the
        ' concatenated queries below. Every store filter uses this escaped copy, while the
        ' migracion label uses the raw tiendaSel.
        Dim tiendaSQL As String = Replace(tiendaSel, "'", "''")
        ' Runs one write on the reports database before any rows are read; the integer it returns
        ' is kept in id_archivos_informes.
        Dim id_archivos_informes As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(38531))
        Dim tablaVentasSeccion As New DataTable
        ' Filling through this adapter gives the DataTable the target columns, so NewRow below
        ' yields rows with the right fields. The command builder then derives the insert statement
        ' from the same select.
        Dim adaptadorTablaVentasSeccion As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim comandoInsVentasSeccion As New OleDbCommandBuilder(adaptadorTablaVentasSeccion)
        ' Passing True makes the generated insert use column-named parameters. Update relies on
        ' this command to write every row added with Rows.Add.
        adaptadorTablaVentasSeccion.InsertCommand = comandoInsVentasSeccion.GetInsertCommand(True)
        Dim Res As Integer = adaptadorTablaVentasSeccion.Fill(tablaVentasSeccion)
        ' The opening balance is only read when the range is a single day. For a longer range
        ' saldoArqueo stays 0 and drops out of totalVentas and out of the positive-only line
        ' further down.
        If desde = hasta Then
            comando = StringPool.DecodeString(5224) + Format(desde, _dateFormat) + StringPool.DecodeString(1036)
            If tiendaSel <> "" Then
                comando = comando + StringPool.DecodeString(91149) + tiendaSQL + StringPool.DecodeString(1098)
            End If
            dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
            If dtrArq.Read Then
                ' Only the first row of the result is used; any further rows are ignored.
                saldoArqueo = dtrArq.Item(StringPool.DecodeString(5958))
            End If
        End If
        Dim idArqueoAnterior As Long = 0
        ' The first pass reads lines joined to their headers for the date range. With a store
        ' selected, the same escaped value is spliced into three places of the filter.
        comando = StringPool.DecodeString(91212) + Format(desde, _dateFormat) + StringPool.DecodeString(1021) + Format(hasta, _dateFormat) + StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            comando = comando + StringPool.DecodeString(7640) + tiendaSQL + StringPool.DecodeString(92826) + tiendaSQL + StringPool.DecodeString(14941) + tiendaSQL + StringPool.DecodeString(1098)
        End If
        comando = comando + StringPool.DecodeString(7778)
        dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
        ' contArqueos goes up only when the header id differs from the previous row's. It
        ' therefore counts distinct headers only while each header's lines arrive together.
        ' Because idArqueoAnterior starts at 0, a first row whose id is 0 is not counted.
        While dtrArq.Read
            If idArqueoAnterior <> dtrArq.Item(StringPool.DecodeString(8320)) Then
                idArqueoAnterior = dtrArq.Item(StringPool.DecodeString(8320))
                contArqueos += 1
            End If
            ' A line with the column equal to 2 and that specific payment code is only added to
            ' entradas. It gets no report row and never reaches the group totals.
            If dtrArq.Item(StringPool.DecodeString(15234)) = 2 And dtrArq.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                entradas += dtrArq.Item(StringPool.DecodeString(8138))
            Else
                ' Every other line becomes one report row stamped with the company name, espacio,
                ' the range and header fields. The same header column fills two target columns.
                Dim dr = tablaVentasSeccion.NewRow
                dr(StringPool.DecodeString(40640)) = Emp_Nombre
                dr(StringPool.DecodeString(40655)) = espacio
                ' Only in migracion mode does the row get an extra label made of a pooled prefix
                ' and the raw store text.
                If migracion Then dr(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) + tiendaSel
                dr(StringPool.DecodeString(1944)) = desde
                dr(StringPool.DecodeString(1957)) = hasta
                dr(StringPool.DecodeString(5774)) = dtrArq.Item(StringPool.DecodeString(7878))
                dr(StringPool.DecodeString(4360)) = dtrArq.Item(StringPool.DecodeString(7899))
                dr(StringPool.DecodeString(5787)) = dtrArq.Item(StringPool.DecodeString(7899))
                dr(StringPool.DecodeString(5802)) = dtrArq.Item(StringPool.DecodeString(1767))
                dr(StringPool.DecodeString(5830)) = dtrArq.Item(StringPool.DecodeString(11984))
                dr(StringPool.DecodeString(5868)) = dtrArq.Item(StringPool.DecodeString(15182))
                dr(StringPool.DecodeString(5881)) = dtrArq.Item(StringPool.DecodeString(7967))

                ' A null payment code becomes an empty string, and then the payment-description
                ' column is left unset. A code matching the pooled constant (compared upper-cased)
                ' gets a fixed text. Any other code is resolved through LookupCodeValue using the
                ' line's id and code.
                Dim formaPago As String = IIf(IsDBNull(dtrArq.Item(StringPool.DecodeString(15247))), "", dtrArq.Item(StringPool.DecodeString(15247)))
                If formaPago.Length > 0 Then
                    If formaPago.ToUpper = StringPool.DecodeString(29030) Then
                        dr(StringPool.DecodeString(4456)) = StringPool.DecodeString(92921)
                    Else
                        dr(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValue(bd_anterior, CLng(dtrArq.Item(StringPool.DecodeString(15234))), CStr(dtrArq.Item(StringPool.DecodeString(15247))))
                    End If
                End If
                ' The net amount is the line total minus the two component columns, and the next
                ' column holds their sum. For example, total 121 with components 21 and 0 gives
                ' net 100 and components 21.
                dr(StringPool.DecodeString(4404)) = dtrArq.Item(StringPool.DecodeString(8138)) - (dtrArq.Item(StringPool.DecodeString(8151)) + dtrArq.Item(StringPool.DecodeString(8168)))
                dr(StringPool.DecodeString(5894)) = dtrArq.Item(StringPool.DecodeString(8151)) + dtrArq.Item(StringPool.DecodeString(8168))

                ' Feeds the group accumulators by payment code. Lines whose column 8083 equals 4
                ' add no amount, but in group A their quantity still counts. Group A skips lines
                ' whose column 15234 equals 2.
                Select Case dtrArq.Item(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                        If dtrArq.Item(StringPool.DecodeString(15234)) <> 2 Then
                            If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoA += dtrArq.Item(StringPool.DecodeString(8138))
                            cantidadGrupoA += 1 * dtrArq.Item(StringPool.DecodeString(15158))
                        End If
                    Case StringPool.DecodeString(15279)
                        If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoB += dtrArq.Item(StringPool.DecodeString(8138))
                        ' valorGrupoB adds a per-unit value times the line quantity. If
                        ' tipo_Programa contains either pooled marker, the value comes from
                        ' GetNumericValueFiltered with the line's filter column, or a pooled
                        ' default when that column is null. Otherwise it comes from GetDoubleById
                        ' on the id alone. For example, a unit value of 2.5 with quantity 4 adds
                        ' 10.
                        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Then
                            valorGrupoB += DbQueries.GetNumericValueFiltered(bd_anterior, CLng(dtrArq.Item(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(dtrArq.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), dtrArq.Item(StringPool.DecodeString(15282))))) * dtrArq.Item(StringPool.DecodeString(15158))
                        Else
                            valorGrupoB += DbQueries.GetDoubleById(bd_anterior, CLng(dtrArq.Item(StringPool.DecodeString(15234)))) * dtrArq.Item(StringPool.DecodeString(15158))
                        End If
                    Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                        If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoC += dtrArq.Item(StringPool.DecodeString(8138))
                    Case StringPool.DecodeString(15337)
                        If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoD += dtrArq.Item(StringPool.DecodeString(8138))
                End Select

                ' Sets the two label columns for each code family. For some codes it also rebuilds
                ' the description, overwriting the value copied earlier, as quantity, separator,
                ' pooled text and original description. Codes not listed keep the labels unset and
                ' the plain description.
                Select Case dtrArq.Item(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                        dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                        dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                        If dtrArq.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or dtrArq.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                            dr(StringPool.DecodeString(5830)) = dtrArq.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & dtrArq.Item(StringPool.DecodeString(11984))
                        End If
                        If dtrArq.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                            dr(StringPool.DecodeString(5830)) = dtrArq.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & dtrArq.Item(StringPool.DecodeString(11984))
                        End If
                        If dtrArq.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & dtrArq.Item(StringPool.DecodeString(11984))
                        End If
                        If dtrArq.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then
                            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & dtrArq.Item(StringPool.DecodeString(11984))
                        End If
                    Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                        dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                        dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                        ' This family's description starts with an integer looked up from the
                        ' header id (not the line), followed by a pooled separator and the line
                        ' description.
                        dr(StringPool.DecodeString(5830)) = CStr(DbQueries.GetIntegerById(bd_anterior, CLng(dtrArq.Item(StringPool.DecodeString(7899))))) & StringPool.DecodeString(29192) & dtrArq.Item(StringPool.DecodeString(11984))
                End Select

                ' Runs last, so for lines with column 8083 equal to 4 it overrides any description
                ' built above. It also zeroes both amounts, which keeps these lines visible at
                ' zero value, in line with their exclusion from the group amounts.
                If dtrArq.Item(StringPool.DecodeString(8083)) = 4 Then
                    dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & dtrArq.Item(StringPool.DecodeString(11984))
                    dr(StringPool.DecodeString(4404)) = 0
                    dr(StringPool.DecodeString(5894)) = 0
                End If
                tablaVentasSeccion.Rows.Add(dr)
            End If
        End While

        ' The second pass runs only when list_completo is set. It reads headers on their own and
        ' then queries each header's lines by id, adding rows and totals on top of the first pass.
        If list_completo Then
            comando = StringPool.DecodeString(92950) + Format(desde, _dateFormat) + StringPool.DecodeString(1021) + Format(hasta, _dateFormat) + StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                comando = comando + StringPool.DecodeString(94206) + tiendaSQL + StringPool.DecodeString(92826) + tiendaSQL + StringPool.DecodeString(14941) + tiendaSQL + StringPool.DecodeString(1098)
            End If
            comando = comando + StringPool.DecodeString(94303)

            dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
            While dtrArq.Read
                ' Unlike the first pass, every header row here adds 1 with no distinct-id check.
                contArqueos += 1
                ' The line query is keyed on the current header id. It opens a new reader inside
                ' the outer read loop, with the store filter appended when one is chosen.
                comando = StringPool.DecodeString(94394) & dtrArq.Item(StringPool.DecodeString(8320))
                If tiendaSel <> "" Then
                    comando = comando + StringPool.DecodeString(94580) + tiendaSQL + StringPool.DecodeString(1098)
                End If
                dtrLineas = bd_anterior.ConsultaBD_DataTableReader(comando)
                While dtrLineas.Read
                    If dtrLineas.Item(StringPool.DecodeString(15234)) = 2 And dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                        entradas += dtrLineas.Item(StringPool.DecodeString(8138))
                    Else
                        Dim dr = tablaVentasSeccion.NewRow
                        dr(StringPool.DecodeString(40640)) = Emp_Nombre
                        dr(StringPool.DecodeString(40655)) = espacio
                        If migracion Then dr(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) + tiendaSel
                        dr(StringPool.DecodeString(1944)) = desde
                        dr(StringPool.DecodeString(1957)) = hasta
                        dr(StringPool.DecodeString(5774)) = dtrArq.Item(StringPool.DecodeString(7878))
                        dr(StringPool.DecodeString(4360)) = dtrArq.Item(StringPool.DecodeString(7899))
                        dr(StringPool.DecodeString(5787)) = dtrArq.Item(StringPool.DecodeString(7899))
                        dr(StringPool.DecodeString(5802)) = dtrArq.Item(StringPool.DecodeString(1767))
                        dr(StringPool.DecodeString(5830)) = dtrLineas.Item(StringPool.DecodeString(11984))
                        dr(StringPool.DecodeString(5868)) = dtrLineas.Item(StringPool.DecodeString(15182))
                        dr(StringPool.DecodeString(5881)) = dtrArq.Item(StringPool.DecodeString(7967))
                        ' Unlike the first pass, the payment description is always looked up, with
                        ' no empty or null check on the code.
                        dr(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValue(bd_anterior, CLng(dtrLineas.Item(StringPool.DecodeString(15234))), CStr(dtrLineas.Item(StringPool.DecodeString(15247))))
                        dr(StringPool.DecodeString(4404)) = dtrLineas.Item(StringPool.DecodeString(8138)) - (dtrLineas.Item(StringPool.DecodeString(8151)) + dtrLineas.Item(StringPool.DecodeString(8168)))
                        dr(StringPool.DecodeString(5894)) = dtrLineas.Item(StringPool.DecodeString(8151)) + dtrLineas.Item(StringPool.DecodeString(8168))

                        Select Case dtrLineas.Item(StringPool.DecodeString(15247))
                            Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                                If dtrLineas.Item(StringPool.DecodeString(15234)) <> 2 Then
                                    ' In this pass the 8083 = 4 test reads the header reader
                                    ' dtrArq, not the line. A header with that value therefore
                                    ' removes the amounts of all its lines from the groups.
                                    If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoA += dtrLineas.Item(StringPool.DecodeString(8138))
                                    cantidadGrupoA += 1 * dtrLineas.Item(StringPool.DecodeString(15158))
                                End If
                            Case StringPool.DecodeString(15279)
                                If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoB += dtrLineas.Item(StringPool.DecodeString(8138))
                                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Then
                                    valorGrupoB += DbQueries.GetNumericValueFiltered(bd_anterior, CLng(dtrLineas.Item(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(dtrLineas.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), dtrLineas.Item(StringPool.DecodeString(15282))))) * dtrLineas.Item(StringPool.DecodeString(15158))
                                Else
                                    valorGrupoB += DbQueries.GetDoubleById(bd_anterior, CLng(dtrLineas.Item(StringPool.DecodeString(15234)))) * dtrLineas.Item(StringPool.DecodeString(15158))
                                End If
                            Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                                If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoC += dtrLineas.Item(StringPool.DecodeString(8138))
                            Case StringPool.DecodeString(15337)
                                If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoD += dtrLineas.Item(StringPool.DecodeString(8138))
                        End Select

                        Select Case dtrLineas.Item(StringPool.DecodeString(15247))
                            ' This select only rewrites the description. The two label columns are
                            ' set once after it with the same fixed pair for every row of this
                            ' pass.
                            Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                                    dr(StringPool.DecodeString(5830)) = dtrLineas.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & dtrLineas.Item(StringPool.DecodeString(11984))
                                End If
                                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                                    dr(StringPool.DecodeString(5830)) = dtrLineas.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & dtrLineas.Item(StringPool.DecodeString(11984))
                                End If
                                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                                    dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & dtrLineas.Item(StringPool.DecodeString(11984))
                                End If
                                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then
                                    dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & dtrLineas.Item(StringPool.DecodeString(11984))
                                End If
                            Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                                dr(StringPool.DecodeString(5830)) = CStr(DbQueries.GetIntegerById(bd_anterior, CLng(dtrArq.Item(StringPool.DecodeString(7899))))) & StringPool.DecodeString(29192) & dtrLineas.Item(StringPool.DecodeString(11984))
                        End Select

                        ' As in the first pass, this runs after the description logic so its
                        ' prefix and zeroed amounts take priority. Here the test reads the header
                        ' value.
                        If dtrArq.Item(StringPool.DecodeString(8083)) = 4 Then
                            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & dtrLineas.Item(StringPool.DecodeString(11984))
                            dr(StringPool.DecodeString(4404)) = 0
                            dr(StringPool.DecodeString(5894)) = 0
                        End If
                        dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                        dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)
                        tablaVentasSeccion.Rows.Add(dr)
                    End If
                End While
            End While
        End If

        ' Period total for salidasPeriodo. A null aggregate, as from an empty range, becomes 0,
        ' and only the first row is read.
        comando = StringPool.DecodeString(61315) + Format(desde, _dateFormat) + StringPool.DecodeString(1021) + Format(hasta, _dateFormat) + StringPool.DecodeString(61709)
        If tiendaSel <> "" Then
            comando = comando + StringPool.DecodeString(40327) + tiendaSQL + StringPool.DecodeString(16924) + tiendaSQL + StringPool.DecodeString(1098)
        End If
        dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
        If dtrArq.Read Then
            salidasPeriodo = IIf(IsDBNull(dtrArq.Item(StringPool.DecodeString(61776))), 0, dtrArq.Item(StringPool.DecodeString(61776)))
        End If

        ' Same pattern for entradasPeriodo: a null result becomes 0.
        comando = StringPool.DecodeString(94675) + Format(desde, _dateFormat) + StringPool.DecodeString(1021) + Format(hasta, _dateFormat) + StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            comando = comando + StringPool.DecodeString(94815) + tiendaSQL + StringPool.DecodeString(1098)
        End If
        dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
        If dtrArq.Read Then
            entradasPeriodo = IIf(IsDBNull(dtrArq.Item(StringPool.DecodeString(62499))), 0, dtrArq.Item(StringPool.DecodeString(62499)))
        End If

        ' The third pass reads another header set and its lines by id. Each row here is entered
        ' with negated amounts and its value is taken off the matching accumulators, so these
        ' lines offset the sales counted earlier.
        comando = StringPool.DecodeString(94878) + Format(desde, _dateFormat) + StringPool.DecodeString(1021) + Format(hasta, _dateFormat) + StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            comando = comando + StringPool.DecodeString(67732) + tiendaSQL + StringPool.DecodeString(14941) + tiendaSQL + StringPool.DecodeString(92826) + tiendaSQL + StringPool.DecodeString(1098)
        End If
        comando = comando + StringPool.DecodeString(15000)
        dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
        While dtrArq.Read
            comando = StringPool.DecodeString(95792) & dtrArq.Item(StringPool.DecodeString(8320))
            If tiendaSel <> "" Then
                comando = comando + StringPool.DecodeString(95917) + tiendaSQL + StringPool.DecodeString(1098)
            End If
            dtrLineas = bd_anterior.ConsultaBD_DataTableReader(comando)
            While dtrLineas.Read
                Dim dr = tablaVentasSeccion.NewRow
                dr(StringPool.DecodeString(40640)) = Emp_Nombre
                dr(StringPool.DecodeString(40655)) = espacio
                If migracion Then dr(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) + tiendaSel
                dr(StringPool.DecodeString(1944)) = desde
                dr(StringPool.DecodeString(1957)) = hasta
                dr(StringPool.DecodeString(5774)) = dtrArq.Item(StringPool.DecodeString(7878))
                dr(StringPool.DecodeString(4360)) = dtrArq.Item(StringPool.DecodeString(7899))
                ' The display id here joins the header id and a second header column with a pooled
                ' separator, rather than repeating the id.
                dr(StringPool.DecodeString(5787)) = dtrArq.Item(StringPool.DecodeString(7899)) & StringPool.DecodeString(18597) & dtrArq.Item(StringPool.DecodeString(18604))
                dr(StringPool.DecodeString(5802)) = dtrArq.Item(StringPool.DecodeString(17215))
                dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & dtrLineas.Item(StringPool.DecodeString(11984))
                dr(StringPool.DecodeString(5868)) = dtrLineas.Item(StringPool.DecodeString(15182))
                dr(StringPool.DecodeString(5881)) = dtrArq.Item(StringPool.DecodeString(7967))
                dr(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValue(bd_anterior, CLng(dtrLineas.Item(StringPool.DecodeString(15234))), CStr(dtrLineas.Item(StringPool.DecodeString(15247))))
                ' Both amounts are the negatives of the first-pass formulas, and a null second
                ' component counts as 0. For example, total 50 with components 8 and null gives
                ' net -42 and components -8.
                dr(StringPool.DecodeString(4404)) = -(dtrLineas.Item(StringPool.DecodeString(8138)) - (dtrLineas.Item(StringPool.DecodeString(8151)) + IIf(IsDBNull(dtrLineas.Item(StringPool.DecodeString(8168))), 0, dtrLineas.Item(StringPool.DecodeString(8168)))))
                dr(StringPool.DecodeString(5894)) = -(dtrLineas.Item(StringPool.DecodeString(8151)) + IIf(IsDBNull(dtrLineas.Item(StringPool.DecodeString(8168))), 0, dtrLineas.Item(StringPool.DecodeString(8168))))
                ' Group A, C and D subtractions here are unconditional. Group B checks header
                ' column 8083 against 4 as in the other passes. Group D is keyed on its own pooled
                ' code.
                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                    importeGrupoA -= dtrLineas.Item(StringPool.DecodeString(8138))
                    cantidadGrupoA -= 1 * dtrLineas.Item(StringPool.DecodeString(15158))
                End If
                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15279) Then
                    If dtrArq.Item(StringPool.DecodeString(8083)) <> 4 Then importeGrupoB -= dtrLineas.Item(StringPool.DecodeString(8138))
                    ' Takes valorGrupoB down by the same unit-value-times-quantity formula used
                    ' when adding, so a line counted earlier and entered here nets to zero.
                    If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Then
                        valorGrupoB -= DbQueries.GetNumericValueFiltered(bd_anterior, CLng(dtrLineas.Item(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(dtrLineas.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), dtrLineas.Item(StringPool.DecodeString(15282))))) * dtrLineas.Item(StringPool.DecodeString(15158))
                    Else
                        valorGrupoB -= DbQueries.GetDoubleById(bd_anterior, CLng(dtrLineas.Item(StringPool.DecodeString(15234)))) * dtrLineas.Item(StringPool.DecodeString(15158))
                    End If
                End If
                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15322) Or dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15325) Or dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                    importeGrupoC -= dtrLineas.Item(StringPool.DecodeString(8138))
                End If
                If dtrLineas.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(95982) Then
                    importeGrupoD -= dtrLineas.Item(StringPool.DecodeString(8138))
                End If
                ' Every row of this pass carries the same fixed label pair.
                dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)
                dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(95987)
                tablaVentasSeccion.Rows.Add(dr)
            End While
        End While

        ' salidasExtra comes from its own range query; a null result becomes 0.
        comando = StringPool.DecodeString(62510) + Format(desde, _dateFormat) + StringPool.DecodeString(1021) + Format(hasta, _dateFormat) + StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            comando = comando + StringPool.DecodeString(62642) + tiendaSQL + StringPool.DecodeString(1098)
        End If
        dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
        If dtrArq.Read Then
            salidasExtra = IIf(IsDBNull(dtrArq.Item(StringPool.DecodeString(62499))), 0, dtrArq.Item(StringPool.DecodeString(62499)))
        End If

        ' Like the opening balance, saldoCierre is only read for a single-day range and otherwise
        ' stays 0.
        If desde = hasta Then
            comando = StringPool.DecodeString(62699) + Format(desde, _dateFormat) + StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                comando = comando + StringPool.DecodeString(62826) + tiendaSQL + StringPool.DecodeString(1098)
            End If
            dtrArq = bd_anterior.ConsultaBD_DataTableReader(comando)
            If dtrArq.Read Then
                saldoCierre = IIf(IsDBNull(dtrArq.Item(StringPool.DecodeString(62499))), 0, dtrArq.Item(StringPool.DecodeString(62499)))
            End If
        End If

        ' Sends every row added in all three passes through the generated insert command in one
        ' call.
        adaptadorTablaVentasSeccion.Update(tablaVentasSeccion)
        ' From here importeGrupoA holds A plus C plus D, so the first summary line carries the
        ' combined amount. Group B is written separately.
        importeGrupoA = importeGrupoA + importeGrupoC + importeGrupoD

        ' Each figure is turned to text with CStr, which follows the current culture. One pooled
        ' substring is then replaced with another before the text is spliced into the statement.
        Dim idLinea1 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21725) + Replace(CStr(importeGrupoA), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        bdInformes.GrabacionBD(StringPool.DecodeString(21795) + Replace(CStr(importeGrupoB), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim idLinea2 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21862) + Replace(CStr(valorGrupoB), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim idLinea3 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21925) + Replace(CStr(cantidadGrupoA), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim idLinea4 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21988) + Replace(CStr(saldoArqueo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim idLinea5 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(22053) + Replace(CStr(contArqueos), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        bdInformes.GrabacionBD(StringPool.DecodeString(22118) + Replace(CStr(salidasExtra), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        bdInformes.GrabacionBD(StringPool.DecodeString(22183) + Replace(CStr(salidasPeriodo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' Writes one fixed pooled statement with no figure attached.
        bdInformes.GrabacionBD(StringPool.DecodeString(96030))

        ' The total adds the opening balance, the excluded entradas and entradasPeriodo, and
        ' subtracts both outflows and the closing balance. For example, 100 + 20 + 30 - 15 - 5 -
        ' 80 = 50.
        totalVentas = -salidasPeriodo - salidasExtra + saldoArqueo + entradas - saldoCierre + entradasPeriodo

        ' Each of these detail lines is written only when its value is above zero; zero or
        ' negative values write nothing. Inflows share one pooled prefix and outflows another, and
        ' each line has its own pooled suffix.
        If entradas > 0 Then
            Dim idLinea6 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63458) + Replace(CStr(entradas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) + StringPool.DecodeString(63661))
        End If
        If salidasPeriodo > 0 Then
            Dim idLinea7 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) + Replace(CStr(salidasPeriodo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) + StringPool.DecodeString(63372))
        End If
        If salidasExtra > 0 Then
            Dim idLinea8 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) + Replace(CStr(salidasExtra), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) + StringPool.DecodeString(63419))
        End If
        If entradasPeriodo > 0 Then
            bdInformes.GrabacionBD(StringPool.DecodeString(63458) + Replace(CStr(entradasPeriodo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) + StringPool.DecodeString(63561))
        End If
        ' saldoArqueo can be positive only for a single-day range, so this line never appears for
        ' longer ranges. The same holds for saldoCierre below.
        If saldoArqueo > 0 Then
            Dim idLinea9 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63458) + Replace(CStr(saldoArqueo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) + StringPool.DecodeString(63626))
        End If
        If saldoCierre > 0 Then
            Dim idLinea10 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) + Replace(CStr(saldoCierre), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) + StringPool.DecodeString(63710))
        End If
        ' The total line is always written, whatever its sign, unlike the conditional lines above.
        Dim idLinea11 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63755) + Replace(CStr(totalVentas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

    End Sub
End Class
