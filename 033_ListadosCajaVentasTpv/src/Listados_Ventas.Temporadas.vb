' Builds a sales listing for the Desde..Hasta range, optionally limited to the store in tiendaSel,
' by reading header rows from SalesDatabase, then the line rows of each header, and turning each
' line into a new row of dtIgual. Two sale passes always run, a third runs only when List_Completo
' is True, and a returns pass adds rows with negated amounts. Single-value queries between the
' passes fill further totals; two of them run only for a one-day range. All passes add to or
' subtract from the same local accumulators. Once every query has run, the adapter inserts the new
' rows through conexionInformes, and only after that are the totals, and when idiomaTrad differs
' from a pool value the translated texts, written through bdInformes.GrabacionBD.
Imports System.Data.OleDb
Imports Resources

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Builds the listing into dtIgual from several header/line query passes and keeps running
    ''' totals as it goes. It then inserts the rows in one Update, writes summary statements, and
    ''' optionally writes translated texts. Each pass runs one header query for Desde..Hasta, then a
    ''' line query per header.
    ''' </summary>
    Public Sub CrearListadoVentasXTemporadas()
        ' One string is reused for every query in the method. Each header query starts with a
        ' plain assignment, so no text from an earlier query carries over. The store filter and
        ' the closing clause are then appended to it.
        Dim sSql As String = ""
        ' rsLin holds header rows in the passes and single-value results elsewhere, and is
        ' replaced by each new query. rsProv is replaced once per header. A DataTableReader reads
        ' an in-memory DataTable, so a line query can run while the header reader is still being
        ' read.
        Dim rsLin, rsProv As DataTableReader
        ' This value is read only for a one-day range. It is written as its own summary, and it is
        ' added, not subtracted, in TotalDevoluciones.
        Dim uUnidades As Double = 0
        ' This is a Long counter, not an amount. It rises by one per header row in the sale
        ' passes, including the full-listing pass when that pass runs, and is written unchanged as
        ' a summary.
        Dim uUnidadesVta As Long = 0
        ' This is the first row of a single query. It is subtracted in TotalDevoluciones and
        ' written as a summary row only when it is positive.
        Dim uVentas As Double = 0
        ' This holds the first-row sum from its own query. It is added in TotalDevoluciones and
        ' written as a summary row only when it is positive.
        Dim uVtasAcum As Double = 0
        ' This holds the first-row sum from its own query. It is subtracted in TotalDevoluciones
        ' and written as a summary row only when it is positive.
        Dim uImpDevueltos As Double = 0
        ' This stays 0 unless Desde equals Hasta. It is subtracted in TotalDevoluciones.
        Dim uImporteIgual As Double = 0
        ' This collects the amounts of lines that are kept out of dtIgual in the sale passes. The
        ' returns pass never changes it. It is added in TotalDevoluciones.
        Dim uAbonos As Double = 0
        ' Ticket sale amounts are added in the sale passes and subtracted in the returns pass.
        ' Before it is written, both return accumulators are added to it as well.
        Dim uVtaTickets As Double = 0
        ' This is a running quantity, built from column 15158. The sale passes add to it and the
        ' returns pass subtracts from it, with no status-4 check on either side.
        Dim uUniTickets As Double = 0
        ' This sums gift-line amounts. Sale passes add and the returns pass subtracts, in both
        ' cases only when the header's 8083 value is not 4.
        Dim uVtaRegalos As Double = 0
        ' This sums looked-up unit values multiplied by line quantity. It is never guarded by the
        ' status-4 check, in either direction.
        Dim uCosteRegalos As Double = 0
        ' The sale passes add return-ticket amounts here, and the returns pass subtracts them
        ' again. The result is folded into uVtaTickets before it is written.
        Dim uDevTickets As Double = 0
        ' This works like uDevTickets, but for its own single type value, which differs between
        ' the sale passes and the returns pass.
        Dim uDevAbonos As Double = 0
        ' Neither variable has an initial value here. TotalVentas is assigned before
        ' TotalDevoluciones reads it, and both are assigned before they are written.
        Dim TotalVentas, TotalDevoluciones As Double
        Dim uRtn As Integer

        ' Runs before the Fill below, so dtIgual is loaded after this statement has taken effect.
        bdInformes.GrabacionBD(StringPool.DecodeString(121))

        ' The table gets its columns from the Fill below. Every NewRow call later in the method
        ' relies on those columns, so the Fill must run before any pass.
        Dim dtIgual As New DataTable
        ' The command builder derives the insert from this select text, so the select must stay a
        ' query over a single table. The insert uses column names for parameters because of the
        ' True argument.
        Dim adpIgual As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cmdBlderIgual As New OleDbCommandBuilder(adpIgual)
        adpIgual.InsertCommand = cmdBlderIgual.GetInsertCommand(True)
        ' Rows loaded here are Unchanged, so the later Update inserts only the rows added by the
        ' passes below.
        Dim nfil As Integer = adpIgual.Fill(dtIgual)

        ' This compares the two range values directly. The query below appends tiendaSel even when
        ' it is empty, unlike the later queries, which test tiendaSel first.
        If Desde = Hasta Then
            sSql = StringPool.DecodeString(5224) & Format(Desde, _dateFormat) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)
            rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            ' Unlike the later totals there is no DBNull guard. A null value here raises an
            ' exception on assignment to a Double. When Desde and Hasta differ, uUnidades stays 0.
            If rsLin.Read Then uUnidades = rsLin.Item(StringPool.DecodeString(5958))
        End If

        ' This is the header query of the first sale pass. Both bounds are formatted with
        ' _dateFormat, and the same pattern is used by every range query in the method.
        sSql = StringPool.DecodeString(149985) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        ' An empty tiendaSel means no store filter. Otherwise the store value is spliced three
        ' times into the SQL text as it stands.
        If tiendaSel <> "" Then
            sSql = sSql & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
        End If
        ' The closing clause is appended last, after the optional store filter, so any new
        ' condition has to be inserted before this line.
        sSql = sSql & StringPool.DecodeString(7778)
        ' This replaces the reader from the one-day query. Each row read from it is one header,
        ' and its own line query runs inside the loop.
        rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)

        Do While rsLin.Read
            ' Counts headers, not units: each header read adds exactly 1, whatever number of lines
            ' it has. The returns pass does not add to this count.
            uUnidadesVta += 1
            ' The line query is keyed by the header's 8320 value, concatenated directly into the
            ' SQL text.
            sSql = StringPool.DecodeString(135520) & rsLin.Item(StringPool.DecodeString(8320))
            ' Lines are filtered by store separately from their header, so the store value reaches
            ' both queries.
            If tiendaSel <> "" Then
                sSql = sSql & StringPool.DecodeString(83957) & tiendaSel & StringPool.DecodeString(1098)
            End If
            ' This gets a fresh reader for each header. A header with no lines adds to
            ' uUnidadesVta but produces no rows.
            rsProv = SalesDatabase.ConsultaBD_DataTableReader(sSql)

            Do While rsProv.Read
                ' Lines matching both conditions only add to uAbonos and produce no report row.
                ' Because And does not short-circuit, both columns are always read.
                If rsProv.Item(StringPool.DecodeString(15234)) = 2 And rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                    ' Only the amount is collected for these lines. No quantity, cost or status-4
                    ' check applies to them.
                    uAbonos = uAbonos + rsProv.Item(StringPool.DecodeString(8138))
                Else
                    ' NewRow only gives a row with dtIgual's schema. The row joins the table, and
                    ' so the later insert, only at Rows.Add, so a row that throws before that
                    ' point is never saved.
                    Dim drw As DataRow = dtIgual.NewRow
                    drw.Item(StringPool.DecodeString(40640)) = Emp_Nombre
                    drw.Item(StringPool.DecodeString(40655)) = espacio
                    ' When migracion is False, this column is never assigned, so it keeps whatever
                    ' a new row holds by default.
                    If migracion = True Then drw.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                    ' Every row repeats the requested range, not a date taken from the header.
                    drw.Item(StringPool.DecodeString(1944)) = Desde
                    drw.Item(StringPool.DecodeString(1957)) = Hasta
                    ' Columns 5774, 4360, 5787, 5802 and 5881 come from the header, so all lines
                    ' of one header share them.
                    drw.Item(StringPool.DecodeString(5774)) = rsLin.Item(StringPool.DecodeString(7878))
                    ' The same header value goes into two columns. In the returns pass the second
                    ' of them gets extra text appended.
                    drw.Item(StringPool.DecodeString(4360)) = rsLin.Item(StringPool.DecodeString(7899))
                    drw.Item(StringPool.DecodeString(5787)) = rsLin.Item(StringPool.DecodeString(7899))
                    drw.Item(StringPool.DecodeString(5802)) = rsLin.Item(StringPool.DecodeString(1767))
                    ' This is only the starting description. Either Select block below, or the
                    ' status-4 block, may replace it.
                    drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(11984))
                    drw.Item(StringPool.DecodeString(5868)) = rsProv.Item(StringPool.DecodeString(15182))
                    drw.Item(StringPool.DecodeString(5881)) = rsLin.Item(StringPool.DecodeString(7967))
                    ' This looked-up value may be replaced just below for the listed tipo_Programa
                    ' values.
                    drw.Item(StringPool.DecodeString(4456)) = DbQueries.LookupFilteredValue(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), rsProv.Item(StringPool.DecodeString(15247)))
                    ' Worked example: 8138 = 50, 8151 = 8, 8168 = 2 give 4404 = 40, 5894 = 10 and
                    ' 5913 = 50. In the sale passes there is no DBNull guard on 8151 or 8168, so a
                    ' null there fails the arithmetic.
                    drw.Item(StringPool.DecodeString(4404)) = rsProv.Item(StringPool.DecodeString(8138)) - (rsProv.Item(StringPool.DecodeString(8151)) + rsProv.Item(StringPool.DecodeString(8168)))
                    ' The sum of 8151 and 8168 is computed twice, once inside the subtraction
                    ' above and once here, so both reads must see the same values.
                    drw.Item(StringPool.DecodeString(5894)) = rsProv.Item(StringPool.DecodeString(8151)) + rsProv.Item(StringPool.DecodeString(8168))
                    drw.Item(StringPool.DecodeString(5913)) = rsProv.Item(StringPool.DecodeString(8138))
                    ' This first Select only feeds the running totals; the second Select sets the
                    ' labels and description. Only the first matching Case runs.
                    Select Case rsProv.Item(StringPool.DecodeString(15247))
                        ' These three type values share one Case. The amount and quantity are
                        ' counted only when 15234 is not 2. Because of the outer If, the
                        ' 2-and-15268 combination never reaches this point.
                        Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                            If rsProv.Item(StringPool.DecodeString(15234)) <> 2 Then
                                ' Amounts from headers whose 8083 value is 4 never reach the
                                ' totals, although their rows are still added.
                                If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uVtaTickets = uVtaTickets + rsProv.Item(StringPool.DecodeString(8138))
                                ' The quantity is added even when the header's 8083 value is 4;
                                ' only the amount above is guarded by that check.
                                uUniTickets = uUniTickets + (1 * rsProv.Item(StringPool.DecodeString(15158)))
                            End If
                            ' Or evaluates all four Contains calls. If any of them matches, the
                            ' value looked up for column 4456 is replaced by a fixed pool string
                            ' for these three types.
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then drw.Item(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                        ' Gift lines add their amount only for headers whose 8083 value is not 4.
                        ' The cost below is added for every header.
                        Case StringPool.DecodeString(15279)
                            If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uVtaRegalos = uVtaRegalos + rsProv.Item(StringPool.DecodeString(8138))
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                ' IIf evaluates both arguments. Both are plain column reads here,
                                ' so the substitute pool string is used only when 15282 is DBNull.
                                uCosteRegalos = uCosteRegalos + (DbQueries.GetNumericValueFiltered(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), IIf(IsDBNull(rsProv.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), rsProv.Item(StringPool.DecodeString(15282)))) * rsProv.Item(StringPool.DecodeString(15158)))
                            Else
                                ' Cost is the looked-up value for the item times the line
                                ' quantity, e.g. 3.5 × 4 = 14.
                                uCosteRegalos = uCosteRegalos + (DbQueries.GetDoubleById(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234))) * rsProv.Item(StringPool.DecodeString(15158)))
                            End If
                        ' Return-ticket types only add to uDevTickets here. Their rows keep the
                        ' line's own amounts, without negation.
                        Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                            If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uDevTickets = uDevTickets + rsProv.Item(StringPool.DecodeString(8138))
                        ' This Case handles a single type value. Lines of any type not listed in
                        ' this Select add to no total, but their rows are still added.
                        Case StringPool.DecodeString(15337)
                            If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uDevAbonos = uDevAbonos + rsProv.Item(StringPool.DecodeString(8138))
                    End Select
                    ' This second Select re-reads the type column. A type matching neither Case
                    ' keeps the looked-up 4456 value and leaves columns 1884 and 1912 unset.
                    Select Case rsProv.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                            ' All eight type values listed in this Case share the same two label
                            ' values. Only the If lines below tell them apart.
                            drw.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                            drw.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                            ' The description becomes quantity, a separator, a fixed text and the
                            ' original description.
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & rsProv.Item(StringPool.DecodeString(11984))
                            ' The Ifs are independent and test distinct values, so at most one of
                            ' them rewrites the description.
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & rsProv.Item(StringPool.DecodeString(11984))
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & rsProv.Item(StringPool.DecodeString(11984))
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & rsProv.Item(StringPool.DecodeString(11984))
                        Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                            ' Only the two types in this Case get these label values.
                            drw.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                            drw.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                            ' The description is prefixed with a number looked up from the
                            ' header's 7899 value.
                            drw.Item(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, rsLin.Item(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & rsProv.Item(StringPool.DecodeString(11984))
                    End Select
                    ' This must stay after both Select blocks. It overrides the description they
                    ' set and zeroes the three amount columns, so headers whose 8083 value is 4
                    ' still appear but carry no amounts. Moving it earlier would let the Select
                    ' blocks overwrite the description.
                    If rsLin.Item(StringPool.DecodeString(8083)) = 4 Then
                        drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & rsProv.Item(StringPool.DecodeString(11984))
                        drw.Item(StringPool.DecodeString(4404)) = 0
                        drw.Item(StringPool.DecodeString(5894)) = 0
                        drw.Item(StringPool.DecodeString(5913)) = 0
                    End If
                    ' Rows.Add marks the row as Added, which is the state the final Update
                    ' inserts.
                    dtIgual.Rows.Add(drw)
                End If
            Loop
        Loop

        ' The second sale pass repeats the first one's steps over a different header query. Its
        ' store filter and closing text use their own pool strings, and its headers also add to
        ' uUnidadesVta.
        sSql = StringPool.DecodeString(150876) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            sSql = sSql & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
        End If
        sSql = sSql & StringPool.DecodeString(11772)
        rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)

        ' The row building and totals in this loop match the first pass. Only the header and line
        ' query texts differ.
        Do While rsLin.Read
            uUnidadesVta += 1
            ' This line query uses its own pool text, keyed by the header's 8320 value as in the
            ' first pass.
            sSql = StringPool.DecodeString(136708) & rsLin.Item(StringPool.DecodeString(8320))
            If tiendaSel <> "" Then
                ' This is the store filter for the second pass's line query, and its text differs
                ' from the first pass's filter.
                sSql = sSql & StringPool.DecodeString(151784) & tiendaSel & StringPool.DecodeString(1098)
            End If
            rsProv = SalesDatabase.ConsultaBD_DataTableReader(sSql)

            Do While rsProv.Read
                ' The same exclusion as in the first pass applies: matching lines feed uAbonos and
                ' create no row.
                If rsProv.Item(StringPool.DecodeString(15234)) = 2 And rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                    uAbonos = uAbonos + rsProv.Item(StringPool.DecodeString(8138))
                Else
                    Dim drw As DataRow = dtIgual.NewRow
                    drw.Item(StringPool.DecodeString(40640)) = Emp_Nombre
                    drw.Item(StringPool.DecodeString(40655)) = espacio
                    If migracion = True Then drw.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                    drw.Item(StringPool.DecodeString(1944)) = Desde
                    drw.Item(StringPool.DecodeString(1957)) = Hasta
                    drw.Item(StringPool.DecodeString(5774)) = rsLin.Item(StringPool.DecodeString(7878))
                    drw.Item(StringPool.DecodeString(4360)) = rsLin.Item(StringPool.DecodeString(7899))
                    drw.Item(StringPool.DecodeString(5787)) = rsLin.Item(StringPool.DecodeString(7899))
                    drw.Item(StringPool.DecodeString(5802)) = rsLin.Item(StringPool.DecodeString(1767))
                    drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(11984))
                    drw.Item(StringPool.DecodeString(5868)) = rsProv.Item(StringPool.DecodeString(15182))
                    drw.Item(StringPool.DecodeString(5881)) = rsLin.Item(StringPool.DecodeString(7967))
                    drw.Item(StringPool.DecodeString(4456)) = DbQueries.LookupFilteredValue(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), rsProv.Item(StringPool.DecodeString(15247)))
                    drw.Item(StringPool.DecodeString(4404)) = rsProv.Item(StringPool.DecodeString(8138)) - (rsProv.Item(StringPool.DecodeString(8151)) + rsProv.Item(StringPool.DecodeString(8168)))
                    drw.Item(StringPool.DecodeString(5894)) = rsProv.Item(StringPool.DecodeString(8151)) + rsProv.Item(StringPool.DecodeString(8168))
                    drw.Item(StringPool.DecodeString(5913)) = rsProv.Item(StringPool.DecodeString(8138))
                    Select Case rsProv.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                            If rsProv.Item(StringPool.DecodeString(15234)) <> 2 Then
                                ' As in the first pass, headers whose 8083 value is 4 skip the
                                ' amount, but the quantity on the next line still counts.
                                If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uVtaTickets = uVtaTickets + rsProv.Item(StringPool.DecodeString(8138))
                                uUniTickets = uUniTickets + (1 * rsProv.Item(StringPool.DecodeString(15158)))
                            End If
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then drw.Item(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                        Case StringPool.DecodeString(15279)
                            If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uVtaRegalos = uVtaRegalos + rsProv.Item(StringPool.DecodeString(8138))
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                uCosteRegalos = uCosteRegalos + (DbQueries.GetNumericValueFiltered(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), IIf(IsDBNull(rsProv.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), rsProv.Item(StringPool.DecodeString(15282)))) * rsProv.Item(StringPool.DecodeString(15158)))
                            Else
                                uCosteRegalos = uCosteRegalos + (DbQueries.GetDoubleById(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234))) * rsProv.Item(StringPool.DecodeString(15158)))
                            End If
                        Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                            If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uDevTickets = uDevTickets + rsProv.Item(StringPool.DecodeString(8138))
                        Case StringPool.DecodeString(15337)
                            If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uDevAbonos = uDevAbonos + rsProv.Item(StringPool.DecodeString(8138))
                    End Select
                    ' The labels here are set exactly as in the first pass, before the status-4
                    ' block, which changes only the description and the amounts.
                    Select Case rsProv.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                            drw.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                            drw.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & rsProv.Item(StringPool.DecodeString(11984))
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & rsProv.Item(StringPool.DecodeString(11984))
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & rsProv.Item(StringPool.DecodeString(11984))
                            If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & rsProv.Item(StringPool.DecodeString(11984))
                        Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                            drw.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                            drw.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                            drw.Item(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, rsLin.Item(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & rsProv.Item(StringPool.DecodeString(11984))
                    End Select
                    If rsLin.Item(StringPool.DecodeString(8083)) = 4 Then
                        drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & rsProv.Item(StringPool.DecodeString(11984))
                        drw.Item(StringPool.DecodeString(4404)) = 0
                        drw.Item(StringPool.DecodeString(5894)) = 0
                        drw.Item(StringPool.DecodeString(5913)) = 0
                    End If
                    ' Rows from this pass go into the same table as the first pass's rows, so both
                    ' are inserted by the single Update.
                    dtIgual.Rows.Add(drw)
                End If
            Loop
        Loop

        ' This pass runs only for the full listing; its headers also count toward uUnidadesVta.
        If List_Completo = True Then
            ' This header query belongs to the full-listing pass. It has its own store filter and
            ' closing text, but keeps the same range formatting.
            sSql = StringPool.DecodeString(151859) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                sSql = sSql & StringPool.DecodeString(94206) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
            End If
            sSql = sSql & StringPool.DecodeString(94303)
            rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)

            ' The lines of this pass are handled as in the sale passes, except for where the
            ' labels are set.
            Do While rsLin.Read
                uUnidadesVta += 1
                ' This line query is keyed by 8320 like the others, but uses its own pool text.
                sSql = StringPool.DecodeString(94394) & rsLin.Item(StringPool.DecodeString(8320))
                If tiendaSel <> "" Then
                    sSql = sSql & StringPool.DecodeString(94580) & tiendaSel & StringPool.DecodeString(1098)
                End If
                rsProv = SalesDatabase.ConsultaBD_DataTableReader(sSql)

                Do While rsProv.Read
                    ' The uAbonos exclusion also applies here, so excluded lines are counted once
                    ' for each pass that reads them.
                    If rsProv.Item(StringPool.DecodeString(15234)) = 2 And rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                        uAbonos = uAbonos + rsProv.Item(StringPool.DecodeString(8138))
                    Else
                        Dim drw As DataRow = dtIgual.NewRow
                        drw.Item(StringPool.DecodeString(40640)) = Emp_Nombre
                        drw.Item(StringPool.DecodeString(40655)) = espacio
                        If migracion = True Then drw.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                        drw.Item(StringPool.DecodeString(1944)) = Desde
                        drw.Item(StringPool.DecodeString(1957)) = Hasta
                        drw.Item(StringPool.DecodeString(5774)) = rsLin.Item(StringPool.DecodeString(7878))
                        drw.Item(StringPool.DecodeString(4360)) = rsLin.Item(StringPool.DecodeString(7899))
                        drw.Item(StringPool.DecodeString(5787)) = rsLin.Item(StringPool.DecodeString(7899))
                        drw.Item(StringPool.DecodeString(5802)) = rsLin.Item(StringPool.DecodeString(1767))
                        drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(11984))
                        drw.Item(StringPool.DecodeString(5868)) = rsProv.Item(StringPool.DecodeString(15182))
                        drw.Item(StringPool.DecodeString(5881)) = rsLin.Item(StringPool.DecodeString(7967))
                        drw.Item(StringPool.DecodeString(4456)) = DbQueries.LookupFilteredValue(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), rsProv.Item(StringPool.DecodeString(15247)))
                        drw.Item(StringPool.DecodeString(4404)) = rsProv.Item(StringPool.DecodeString(8138)) - (rsProv.Item(StringPool.DecodeString(8151)) + rsProv.Item(StringPool.DecodeString(8168)))
                        drw.Item(StringPool.DecodeString(5894)) = rsProv.Item(StringPool.DecodeString(8151)) + rsProv.Item(StringPool.DecodeString(8168))
                        drw.Item(StringPool.DecodeString(5913)) = rsProv.Item(StringPool.DecodeString(8138))
                        ' The first Select here adds to the totals exactly as in the other sale
                        ' passes.
                        Select Case rsProv.Item(StringPool.DecodeString(15247))
                            Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                                If rsProv.Item(StringPool.DecodeString(15234)) <> 2 Then
                                    If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uVtaTickets = uVtaTickets + rsProv.Item(StringPool.DecodeString(8138))
                                    uUniTickets = uUniTickets + (1 * rsProv.Item(StringPool.DecodeString(15158)))
                                End If
                                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then drw.Item(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                            Case StringPool.DecodeString(15279)
                                If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uVtaRegalos = uVtaRegalos + rsProv.Item(StringPool.DecodeString(8138))
                                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                    uCosteRegalos = uCosteRegalos + (DbQueries.GetNumericValueFiltered(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), IIf(IsDBNull(rsProv.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), rsProv.Item(StringPool.DecodeString(15282)))) * rsProv.Item(StringPool.DecodeString(15158)))
                                Else
                                    uCosteRegalos = uCosteRegalos + (DbQueries.GetDoubleById(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234))) * rsProv.Item(StringPool.DecodeString(15158)))
                                End If
                            Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                                If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uDevTickets = uDevTickets + rsProv.Item(StringPool.DecodeString(8138))
                            Case StringPool.DecodeString(15337)
                                If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uDevAbonos = uDevAbonos + rsProv.Item(StringPool.DecodeString(8138))
                        End Select
                        ' This Select only rewrites descriptions. The fixed labels assigned after
                        ' the status-4 block replace anything a Case could have set.
                        Select Case rsProv.Item(StringPool.DecodeString(15247))
                            Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & rsProv.Item(StringPool.DecodeString(11984))
                                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then drw.Item(StringPool.DecodeString(5830)) = rsProv.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & rsProv.Item(StringPool.DecodeString(11984))
                                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & rsProv.Item(StringPool.DecodeString(11984))
                                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & rsProv.Item(StringPool.DecodeString(11984))
                            ' The prefixed description for these two types is built as in the
                            ' other passes, from a number looked up by the header's 7899 value.
                            Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                                drw.Item(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, rsLin.Item(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & rsProv.Item(StringPool.DecodeString(11984))
                        End Select
                        ' For headers whose 8083 value is 4, this block still replaces the
                        ' description and zeroes the amounts before the fixed labels are set.
                        If rsLin.Item(StringPool.DecodeString(8083)) = 4 Then
                            drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & rsProv.Item(StringPool.DecodeString(11984))
                            drw.Item(StringPool.DecodeString(4404)) = 0
                            drw.Item(StringPool.DecodeString(5894)) = 0
                            drw.Item(StringPool.DecodeString(5913)) = 0
                        End If
                        ' In this pass the two label columns are set here, after the status-4
                        ' block, for every row. The Select above only rewrites the description.
                        drw.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                        drw.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)
                        ' Rows from this pass are inserted together with the others. There is no
                        ' marker column that separates them, apart from the fixed labels.
                        dtIgual.Rows.Add(drw)
                    End If
                Loop
            Loop
        End If

        ' This single-sum query gives uVentas. Unlike the headers of the passes, its store filter
        ' splices tiendaSel twice.
        sSql = StringPool.DecodeString(61315) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(61709)
        If tiendaSel <> "" Then
            sSql = sSql & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(1098)
        End If
        ' Only one row is expected from this query, and the lines below read just the first one.
        rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        ' Only the first row is read. A DBNull sum becomes 0, and when no row comes back uVentas
        ' stays 0.
        If rsLin.Read Then uVentas = IIf(IsDBNull(rsLin.Item(StringPool.DecodeString(61776))), 0, rsLin.Item(StringPool.DecodeString(61776)))

        ' This query gives uVtasAcum. Its closing text is 1036, not the 7637 used by the pass
        ' header queries.
        sSql = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            sSql = sSql & StringPool.DecodeString(94815) & tiendaSel & StringPool.DecodeString(1098)
        End If
        rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        ' This reads column 62499, the same column the two later single-sum queries read, and
        ' turns a DBNull into 0 in the same way.
        If rsLin.Read Then uVtasAcum = IIf(IsDBNull(rsLin.Item(StringPool.DecodeString(62499))), 0, rsLin.Item(StringPool.DecodeString(62499)))

        ' This is the header query of the returns pass. Its rows do not add to uUnidadesVta.
        sSql = StringPool.DecodeString(94878) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            ' tiendaSel is spliced three times here, but the separators come in the order 14941
            ' then 92826, the reverse of the sale passes.
            sSql = sSql & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
        End If
        ' Two clauses are appended after the optional store filter, so the filter must stay before
        ' them.
        sSql = sSql & StringPool.DecodeString(153115)
        ' This second clause is appended after 153115, so the pair keeps a fixed order at the end
        ' of the query.
        sSql = sSql & StringPool.DecodeString(15000)
        rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)

        ' In this pass every line becomes a row. There is no uAbonos exclusion and no status-4
        ' rewrite of the description or the amounts.
        Do While rsLin.Read
            ' This line query is keyed by the header's 8320 value, like the sale passes, but uses
            ' its own pool text.
            sSql = StringPool.DecodeString(95792) & rsLin.Item(StringPool.DecodeString(8320))
            If tiendaSel <> "" Then
                sSql = sSql & StringPool.DecodeString(95917) & tiendaSel & StringPool.DecodeString(1098)
            End If
            ' A new reader is fetched per returned header. A header with no lines adds no rows and
            ' changes no total.
            rsProv = SalesDatabase.ConsultaBD_DataTableReader(sSql)

            Do While rsProv.Read
                ' Rows from this pass are added to the same table, so they are inserted by the
                ' single Update together with the sale rows.
                Dim drw As DataRow = dtIgual.NewRow
                drw.Item(StringPool.DecodeString(40640)) = Emp_Nombre
                drw.Item(StringPool.DecodeString(40655)) = espacio
                If migracion = True Then drw.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                drw.Item(StringPool.DecodeString(1944)) = Desde
                drw.Item(StringPool.DecodeString(1957)) = Hasta
                drw.Item(StringPool.DecodeString(5774)) = rsLin.Item(StringPool.DecodeString(7878))
                drw.Item(StringPool.DecodeString(4360)) = rsLin.Item(StringPool.DecodeString(7899))
                ' Unlike the sale passes, this column joins the header's 7899 value with a
                ' separator and the header's 18604 value.
                drw.Item(StringPool.DecodeString(5787)) = rsLin.Item(StringPool.DecodeString(7899)) & StringPool.DecodeString(18597) & rsLin.Item(StringPool.DecodeString(18604))
                ' This header column comes from 17215 here, where the sale passes read 1767.
                drw.Item(StringPool.DecodeString(5802)) = rsLin.Item(StringPool.DecodeString(17215))
                ' Every returned line's description starts with a fixed prefix. No Select replaces
                ' it later.
                drw.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & rsProv.Item(StringPool.DecodeString(11984))
                drw.Item(StringPool.DecodeString(5868)) = rsProv.Item(StringPool.DecodeString(15182))
                drw.Item(StringPool.DecodeString(5881)) = rsLin.Item(StringPool.DecodeString(7967))
                drw.Item(StringPool.DecodeString(4456)) = DbQueries.LookupFilteredValue(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), rsProv.Item(StringPool.DecodeString(15247)))
                ' Amounts are negated so the returned line subtracts in the listing. Worked
                ' example: 8138 = 50, 8151 = 8, 8168 = 2 give 4404 = -60, 5894 = 10, 5913 = -50.
                ' Here a DBNull in 8168 counts as 0.
                drw.Item(StringPool.DecodeString(4404)) = -(rsProv.Item(StringPool.DecodeString(8138)) + (rsProv.Item(StringPool.DecodeString(8151)) + IIf(IsDBNull(rsProv.Item(StringPool.DecodeString(8168))), 0, rsProv.Item(StringPool.DecodeString(8168)))))
                ' 8151 has no DBNull guard here, so a null there still fails the addition. Only
                ' 8168 is defaulted.
                drw.Item(StringPool.DecodeString(5894)) = rsProv.Item(StringPool.DecodeString(8151)) + IIf(IsDBNull(rsProv.Item(StringPool.DecodeString(8168))), 0, rsProv.Item(StringPool.DecodeString(8168)))
                ' Only this amount and 4404 are negated. 5894 stays positive, as in the worked
                ' example above.
                drw.Item(StringPool.DecodeString(5913)) = -rsProv.Item(StringPool.DecodeString(8138))
                ' Or evaluates every comparison. These three values are the same ones the sale
                ' passes count as ticket sales.
                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                    ' Returned ticket lines subtract both amount and quantity, with no status-4
                    ' check here.
                    uVtaTickets = uVtaTickets - rsProv.Item(StringPool.DecodeString(8138))
                    ' The quantity is subtracted one-for-one with the line's 15158 value,
                    ' mirroring the addition in the sale passes.
                    uUniTickets = uUniTickets - (1 * rsProv.Item(StringPool.DecodeString(15158)))
                End If
                ' Gift returns mirror the gift Case of the sale passes, with subtraction in place
                ' of addition.
                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15279) Then
                    ' Gift amounts are subtracted only when the header's 8083 value is not 4; the
                    ' gift cost below is subtracted regardless.
                    If rsLin.Item(StringPool.DecodeString(8083)) <> 4 Then uVtaRegalos = uVtaRegalos - rsProv.Item(StringPool.DecodeString(8138))
                    ' This test checks only three Contains values. The fourth value tested in the
                    ' sale passes is absent, so a tipo_Programa matching only that value takes the
                    ' GetDoubleById branch here.
                    If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Then
                        uCosteRegalos = uCosteRegalos - (DbQueries.GetNumericValueFiltered(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234)), IIf(IsDBNull(rsProv.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), rsProv.Item(StringPool.DecodeString(15282)))) * rsProv.Item(StringPool.DecodeString(15158)))
                    Else
                        uCosteRegalos = uCosteRegalos - (DbQueries.GetDoubleById(SalesDatabase, rsProv.Item(StringPool.DecodeString(15234))) * rsProv.Item(StringPool.DecodeString(15158)))
                    End If
                End If
                ' These are the return-ticket type values counted in the sale passes. Here their
                ' amounts are taken back off uDevTickets.
                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15322) Or rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15325) Or rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then uDevTickets = uDevTickets - rsProv.Item(StringPool.DecodeString(8138))
                ' The type value tested here comes from a different pool string than the 15337
                ' used for uDevAbonos in the sale passes.
                If rsProv.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(95982) Then uDevAbonos = uDevAbonos - rsProv.Item(StringPool.DecodeString(8138))
                ' Every returned line gets the same two label values; there is no Select on type
                ' for labels in this pass.
                drw.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)
                drw.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(95987)
                ' The row keeps the negated amounts computed above, so the listing nets returns
                ' against the sale rows.
                dtIgual.Rows.Add(drw)
            Loop
        Loop

        ' This query gives uImpDevueltos. It uses the range and the 7637 closing, and adds a
        ' one-column store filter only when tiendaSel is not empty.
        sSql = StringPool.DecodeString(62510) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            sSql = sSql & StringPool.DecodeString(62642) & tiendaSel & StringPool.DecodeString(1098)
        End If
        rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        ' Only the first row is read, and a DBNull sum becomes 0.
        If rsLin.Read Then uImpDevueltos = IIf(IsDBNull(rsLin.Item(StringPool.DecodeString(62499))), 0, rsLin.Item(StringPool.DecodeString(62499)))

        ' As with uUnidades, this amount is only read for a single-day range and otherwise stays 0
        ' in the total below.
        If Desde = Hasta Then
            ' Only Desde is used here, which fits the one-day guard around this block.
            sSql = StringPool.DecodeString(62699) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                sSql = sSql & StringPool.DecodeString(62826) & tiendaSel & StringPool.DecodeString(1098)
            End If
            rsLin = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            ' When the query returns no row, uImporteIgual keeps its initial 0.
            If rsLin.Read Then uImporteIgual = IIf(IsDBNull(rsLin.Item(StringPool.DecodeString(62499))), 0, rsLin.Item(StringPool.DecodeString(62499)))
        End If

        ' All rows collected above are inserted in one call. A failure here happens after every
        ' total has been accumulated but before any summary statement is written.
        Dim IUpdated As Integer = adpIgual.Update(dtIgual)

        ' Must run before the write on the next line. The written ticket figure is sales plus both
        ' return accumulators. The return accumulators already have the returns pass subtracted,
        ' e.g. sales 300, uDevTickets -40, uDevAbonos -10 give 250.
        uVtaTickets = uVtaTickets + uDevTickets + uDevAbonos
        ' Each number is turned into text by the current culture before the substring swap. The
        ' text written therefore depends on the culture's number format.
        bdInformes.GrabacionBD(StringPool.DecodeString(21725) & Replace(uVtaTickets, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' The gift amount is written as it stands, net of returns, without the folding applied to
        ' the ticket figure.
        bdInformes.GrabacionBD(StringPool.DecodeString(21795) & Replace(uVtaRegalos, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' The cost is accumulated from looked-up values times quantities, so its text can carry
        ' many decimals, depending on the culture's number format.
        uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(21862) & Replace(uCosteRegalos, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' Like the amounts, the quantity passes through the same Replace before it is written.
        bdInformes.GrabacionBD(StringPool.DecodeString(21925) & Replace(uUniTickets, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' For a range longer than one day this writes 0, because uUnidades was never read.
        uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(21988) & Replace(uUnidades, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' The header count is a Long, so Replace receives its plain digits.
        uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(uUnidadesVta, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' This is written before the conditional summary rows, whatever its sign.
        uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(22118) & Replace(uImpDevueltos, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' This is written unconditionally here, and again in a summary row below when it is
        ' positive.
        uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(uVentas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        TotalVentas = 0
        ' The 0 on the previous line is overwritten at once; TotalVentas comes only from this
        ' call.
        TotalVentas = DbQueries.GetSumByDateRange(SalesDatabase, Desde, Hasta, -1, tiendaSel)
        ' This statement runs between the sum lookup and the use of the sum, whatever TotalVentas
        ' turned out to be.
        bdInformes.GrabacionBD(StringPool.DecodeString(96030))
        ' Worked example: uVentas 100, uImpDevueltos 10, uUnidades 5, uAbonos 20, uImporteIgual 0,
        ' uVtasAcum 200 and TotalVentas 150 give -100 - 10 + 5 + 20 - 0 + 200 = 115, and 115 - 150
        ' = -35. uUnidades and uImporteIgual are only nonzero when Desde = Hasta.
        TotalDevoluciones = -uVentas - uImpDevueltos + uUnidades + uAbonos - uImporteIgual + uVtasAcum
        ' The store-wide sum from GetSumByDateRange is taken off last, after all the accumulated
        ' figures are combined.
        TotalDevoluciones = TotalDevoluciones - TotalVentas
        ' Summary rows for positive values only; zero or negative totals write no row.
        ' TotalDevoluciones below is written whatever its sign.
        If TotalVentas > 0 Then uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(TotalVentas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63254))
        ' uAbonos, uVtasAcum and uUnidades share the 63458 prefix, while the other summary rows
        ' use 63149. Each total has its own closing text.
        If uAbonos > 0 Then uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(uAbonos, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63661))
        ' This uses the same prefix as the TotalVentas row, but its own closing text, so the two
        ' rows differ only in value and suffix.
        If uVentas > 0 Then uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(uVentas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63372))
        ' The returned amount gets a row only when it is above 0.
        If uImpDevueltos > 0 Then bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(uImpDevueltos, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63419))
        ' A nonzero uVtasAcum is still skipped when it is negative.
        If uVtasAcum > 0 Then bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(uVtasAcum, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63561))
        ' This can only be positive for a one-day range.
        If uUnidades > 0 Then bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(uUnidades, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63626))
        ' This can only be positive for a one-day range, like uUnidades.
        If uImporteIgual > 0 Then uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(uImporteIgual, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63710))
        ' This final statement is always written, even when every other summary row was skipped.
        uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(63755) & Replace(TotalDevoluciones, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' Translated texts are written only when idiomaTrad differs from this pool value. Each
        ' statement embeds a text returned by GetOrCreateValue.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            ' GetOrCreateValue is called once per statement. Each result is wrapped between a pool
            ' prefix and the 1098 closing.
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            ' This looks up a text keyed by 7899, the same pool index used as a header column name
            ' in the passes.
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            ' These statements are independent of one another and of the totals written above, so
            ' each statement can stand on its own.
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            ' The return value of this call and of some others in this block is not stored. The
            ' calls run in the same way either way.
            bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(82095)) & StringPool.DecodeString(1098))
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(153176)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            ' This is the last of the statements without dates. The two that follow also embed a
            ' formatted date.
            bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(153227)) & StringPool.DecodeString(1098))
            ' Dates here use ToShortDateString, so they follow the current culture, unlike the
            ' _dateFormat used in the queries.
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString() & StringPool.DecodeString(1098))
            ' This mirrors the Desde statement above, with Hasta and its own prefix and lookup
            ' key.
            uRtn = bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString() & StringPool.DecodeString(1098))
        End If

    End Sub

End Class
