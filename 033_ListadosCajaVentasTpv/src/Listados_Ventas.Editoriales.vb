' Builds a sales listing for the period Desde to Hasta, optionally limited to the store in
' tiendaSel, and writes its summary figures to the report database. It fills an OleDb-backed
' DataTable from conexionInformes. It then walks header queries on SalesDatabase, up to three
' passes that add rows and one final pass that adds negated rows, each followed by a per-header
' detail query. Every detail row becomes a table row, and its amount is added to or subtracted
' from running totals chosen by its type code. After some scalar sums are read, adaptador3.Update
' inserts the new rows. A series of bdInformes.GrabacionBD statements then carries the totals, the
' derived net sales figure and, when idiomaTrad differs from a StringPool entry, translated
' labels.
Imports Utilidades
Imports Resources
Partial Public Class Listados_Ventas
    ''' <summary>
    ''' Uses no parameters and returns nothing. Its inputs are the class fields Desde, Hasta,
    ''' tiendaSel, List_Completo, migracion, FacturasPeruChile, Doblenumeracion, tipo_Programa and
    ''' idiomaTrad. Its output is new rows in the table that adaptador3 reads, plus one GrabacionBD
    ''' statement per summary value. The same row-building block appears three times with small
    ''' differences, so a change to one pass usually has to be repeated in the others.
    ''' </summary>
    Public Sub CrearListadoVentasXEditoriales()
        Dim sSQL As String = ""
        Dim Leer As DataTableReader
        Dim LeerDts As DataTableReader
        ' Running totals start at zero and change only inside the detail loops or the scalar reads
        ' below. Any of them left untouched, because no rows matched or a branch was never
        ' reached, is still written out as 0 near the end.
        Dim TotalEntregadoaCta As Double = 0
        Dim Contador As Long = 0
        Dim ImporteVales As Double = 0
        Dim PagadoTarjeta As Double = 0
        Dim SumaEntradas As Double = 0
        ' Stays 0 unless the period is a single day, because it is read only inside the Desde =
        ' Hasta check further down.
        Dim SumaEntradasDia As Double = 0
        Dim TotalDevuelto As Double = 0
        Dim TotalPagado As Double = 0
        Dim PagadoEfectivo As Double = 0
        Dim EntregadoaCtaEfectivo As Double = 0
        Dim EntregadoaCtaTarjeta As Double = 0
        Dim SaldoFavorEfectivo As Double = 0
        Dim SaldoFavorTarjeta As Double = 0
        ' Runs on the report database before the adapter loads the report table, so anything it
        ' changes there is already in place when Fill reads rows and schema.
        bdInformes.GrabacionBD(StringPool.DecodeString(121))

        Dim adaptador3 As OleDb.OleDbDataAdapter
        Dim datos As OleDb.OleDbCommandBuilder
        Dim tabla As DataTable = New DataTable
        ' The adapter's select text decides which report table, and which columns, NewRow will
        ' offer. Every column name written below must exist in that result.
        adaptador3 = New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        ' The command builder derives SQL from the select command. GetInsertCommand(True) names
        ' its parameters after the columns, and Update later relies on that insert command alone.
        datos = New OleDb.OleDbCommandBuilder(adaptador3)
        adaptador3.InsertCommand = datos.GetInsertCommand(True)
        Dim ii As Integer
        ' Fill loads the schema and any existing rows. Those rows stay Unchanged, so Update will
        ' not insert them again; ii only receives the row count.
        ii = adaptador3.Fill(tabla)
        ' Read only for a single-day period, and only from the first row returned. With no row, or
        ' with a range longer than one day, TotalEntregadoaCta stays 0 and later adds nothing to
        ' VentasNetas.
        If Desde = Hasta Then
            sSQL = StringPool.DecodeString(5224) & Format(Desde, _dateFormat) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)
            Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            If Leer.Read Then
                TotalEntregadoaCta = Leer.Item(StringPool.DecodeString(5958))
            End If
        End If
        ' Both dates are formatted with _dateFormat and concatenated straight into the statement
        ' text, so the format has to match what SalesDatabase expects for date literals.
        sSQL = StringPool.DecodeString(149985) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        ' The store filter is added only when tiendaSel is non-empty, and tiendaSel is spliced in
        ' three times between StringPool entries. An empty tiendaSel therefore means no store
        ' restriction at all.
        If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
        ' This suffix is appended after the optional filter, so it must follow the filter clause
        ' in the final text.
        sSQL = sSQL & StringPool.DecodeString(7778)
        Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        Dim ValesVendidos, VentasNetas As Double
        ' First pass. Each header row triggers its own detail query, which means one round trip to
        ' SalesDatabase per header.
        While Leer.Read
            ' Contador counts header rows across the first three passes, whether or not their
            ' details produce table rows. The negative pass further down does not increment it.
            Contador += 1
            ' The detail query is keyed by the header's id column, concatenated into the text
            ' between two StringPool entries.
            sSQL = StringPool.DecodeString(158254) & Leer.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(158524)
            If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(83957) & tiendaSel & StringPool.DecodeString(1098)
            LeerDts = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            While LeerDts.Read
                ' A detail with numeric code 2 whose type equals the first cash-type entry
                ' produces no table row. Its total only goes into TotalDevuelto. VB's And
                ' evaluates both comparisons, so both columns must be readable on every detail.
                If LeerDts.Item(StringPool.DecodeString(15234)) = 2 And LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                    TotalDevuelto = TotalDevuelto + LeerDts.Item(StringPool.DecodeString(8138))
                Else
                    ' Each remaining detail gets a fresh row that carries company, spacer and
                    ' period columns, followed by header and detail values.
                    Dim FilaT As DataRow = tabla.NewRow
                    FilaT(StringPool.DecodeString(40640)) = Emp_Nombre
                    FilaT(StringPool.DecodeString(40655)) = espacio
                    ' This column is filled only when migracion is set. Otherwise it keeps
                    ' whatever default the loaded schema gives it.
                    If migracion Then FilaT(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                    FilaT(StringPool.DecodeString(1944)) = Desde
                    FilaT(StringPool.DecodeString(1957)) = Hasta
                    FilaT(StringPool.DecodeString(5774)) = Leer.Item(StringPool.DecodeString(7878))
                    FilaT(StringPool.DecodeString(4360)) = Leer.Item(StringPool.DecodeString(7899))
                    ' The same header value is copied into two columns, and the second copy may
                    ' receive a suffix next.
                    FilaT(StringPool.DecodeString(5787)) = Leer.Item(StringPool.DecodeString(7899))
                    ' In this pass the suffix is added when either flag is set. The second pass
                    ' always adds one of two suffixes, and the List_Completo pass adds none.
                    If FacturasPeruChile Or Doblenumeracion Then
                        FilaT(StringPool.DecodeString(5787)) = FilaT(StringPool.DecodeString(5787)) & StringPool.DecodeString(129113)
                    End If
                    FilaT(StringPool.DecodeString(5802)) = Leer.Item(StringPool.DecodeString(1767))
                    FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(11984))
                    FilaT(StringPool.DecodeString(5868)) = LeerDts.Item(StringPool.DecodeString(15182))
                    FilaT(StringPool.DecodeString(5881)) = Leer.Item(StringPool.DecodeString(7967))
                    ' The displayed label comes from DbQueries.LookupCodeValueByKey, keyed by the
                    ' detail's numeric code and its type text. It may be overwritten by the
                    ' tipo_Programa check below.
                    FilaT(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValueByKey(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(LeerDts.Item(StringPool.DecodeString(15247))))
                    ' Net is the detail total minus its two component columns. For a total of 121
                    ' with components 21 and 0, net is 121 - (21 + 0) = 100, the components column
                    ' holds 21 and the total column holds 121.
                    FilaT(StringPool.DecodeString(4404)) = LeerDts.Item(StringPool.DecodeString(8138)) - (LeerDts.Item(StringPool.DecodeString(8151)) + LeerDts.Item(StringPool.DecodeString(8168)))
                    FilaT(StringPool.DecodeString(5894)) = LeerDts.Item(StringPool.DecodeString(8151)) + LeerDts.Item(StringPool.DecodeString(8168))
                    FilaT(StringPool.DecodeString(5913)) = LeerDts.Item(StringPool.DecodeString(8138))
                    ' The first Select Case only updates running totals by detail type. The second
                    ' Select Case, further down, only shapes the row's text columns.
                    Select Case LeerDts.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                            ' For the three cash types, a detail with numeric code 2 adds to
                            ' neither TotalPagado nor PagadoEfectivo. PagadoEfectivo adds the
                            ' second detail column even when the header field equals 4, whereas
                            ' TotalPagado skips that case.
                            If LeerDts.Item(StringPool.DecodeString(15234)) <> 2 Then
                                If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then TotalPagado = TotalPagado + LeerDts.Item(StringPool.DecodeString(8138))
                                PagadoEfectivo = PagadoEfectivo + (1 * LeerDts.Item(StringPool.DecodeString(15158)))
                            End If
                            ' When tipo_Programa contains any of three StringPool entries, a fixed
                            ' StringPool label replaces the looked-up label. The totals are
                            ' unaffected.
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Then
                                FilaT(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                            End If
                        Case StringPool.DecodeString(15279)
                            ' The cash figure skips headers whose field equals 4. The card figure
                            ' below adds in every case, using a looked-up rate times the second
                            ' detail column.
                            If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then EntregadoaCtaEfectivo = EntregadoaCtaEfectivo + LeerDts.Item(StringPool.DecodeString(8138))
                            ' This pass tests four tipo_Programa entries here, while the second
                            ' pass tests only three. When a match is found, the rate comes from
                            ' GetNumericValueFiltered keyed by code and a text column, and a
                            ' StringPool default replaces that text when it is DBNull. Otherwise
                            ' GetDoubleById keyed by code alone supplies the rate. Example: a rate
                            ' of 2.5 with a column value of 4 adds 10.
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                EntregadoaCtaTarjeta = EntregadoaCtaTarjeta + (DbQueries.GetNumericValueFiltered(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(LeerDts.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), LeerDts.Item(StringPool.DecodeString(15282))))) * LeerDts.Item(StringPool.DecodeString(15158)))
                            Else
                                EntregadoaCtaTarjeta = EntregadoaCtaTarjeta + (DbQueries.GetDoubleById(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234)))) * LeerDts.Item(StringPool.DecodeString(15158)))
                            End If
                        ' These three types add to SaldoFavorEfectivo and the next type adds to
                        ' SaldoFavorTarjeta. Both are skipped when the header field equals 4, and
                        ' both are later folded into TotalPagado before it is written.
                        Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                            If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then SaldoFavorEfectivo = SaldoFavorEfectivo + LeerDts.Item(StringPool.DecodeString(8138))
                        Case StringPool.DecodeString(15337)
                            If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then SaldoFavorTarjeta = SaldoFavorTarjeta + LeerDts.Item(StringPool.DecodeString(8138))
                    End Select
                    ' This Select Case sets two label columns and may rebuild the description. For
                    ' some types the description becomes the second detail column, a separator and
                    ' type-specific text, followed by the original description. Types in neither
                    ' list keep the default labels from the schema.
                    Select Case LeerDts.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                            FilaT(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                            FilaT(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & LeerDts.Item(StringPool.DecodeString(11984))
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & LeerDts.Item(StringPool.DecodeString(11984))
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & LeerDts.Item(StringPool.DecodeString(11984))
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & LeerDts.Item(StringPool.DecodeString(11984))
                        Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                            FilaT(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                            FilaT(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                            ' For these two types the description is prefixed with an integer that
                            ' GetIntegerById returns for the header value copied into the row
                            ' earlier.
                            FilaT(StringPool.DecodeString(5830)) = CStr(DbQueries.GetIntegerById(SalesDatabase, CLng(Leer.Item(StringPool.DecodeString(7899))))) & StringPool.DecodeString(29192) & LeerDts.Item(StringPool.DecodeString(11984))
                    End Select
                    ' When the header field equals 4, the row stays but shows a prefixed
                    ' description and zero amounts. This runs after both Select Case blocks, so it
                    ' overrides any description they set. The totals above have already been
                    ' updated by then.
                    If Leer.Item(StringPool.DecodeString(8083)) = 4 Then
                        FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & LeerDts.Item(StringPool.DecodeString(11984))
                        FilaT(StringPool.DecodeString(4404)) = 0
                        FilaT(StringPool.DecodeString(5894)) = 0
                        FilaT(StringPool.DecodeString(5913)) = 0
                    End If
                    ' Rows are only added to the in-memory table here. Nothing reaches the report
                    ' database until adaptador3.Update runs.
                    tabla.Rows.Add(FilaT)
                End If
            End While
        End While
        ' Second pass, with different StringPool query texts. It uses the same row and total logic
        ' as the first pass, apart from the suffix rule and the three-entry tipo_Programa test in
        ' the card branch.
        sSQL = StringPool.DecodeString(158579) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
        sSQL = sSQL & StringPool.DecodeString(11772)
        Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        While Leer.Read
            Contador += 1
            sSQL = StringPool.DecodeString(159487) & Leer.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(158524)
            If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(151784) & tiendaSel & StringPool.DecodeString(1098)
            LeerDts = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            While LeerDts.Read
                If LeerDts.Item(StringPool.DecodeString(15234)) = 2 And LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                    TotalDevuelto = TotalDevuelto + LeerDts.Item(StringPool.DecodeString(8138))
                Else
                    Dim FilaT As DataRow = tabla.NewRow
                    FilaT(StringPool.DecodeString(40640)) = Emp_Nombre
                    FilaT(StringPool.DecodeString(40655)) = espacio
                    If migracion Then FilaT(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                    FilaT(StringPool.DecodeString(1944)) = Desde
                    FilaT(StringPool.DecodeString(1957)) = Hasta
                    FilaT(StringPool.DecodeString(5774)) = Leer.Item(StringPool.DecodeString(7878))
                    FilaT(StringPool.DecodeString(4360)) = Leer.Item(StringPool.DecodeString(7899))
                    FilaT(StringPool.DecodeString(5787)) = Leer.Item(StringPool.DecodeString(7899))
                    ' Here a suffix is always appended, and the flag only chooses which of two
                    ' StringPool entries is used.
                    If FacturasPeruChile Then
                        FilaT(StringPool.DecodeString(5787)) = FilaT(StringPool.DecodeString(5787)) & StringPool.DecodeString(131514)
                    Else
                        FilaT(StringPool.DecodeString(5787)) = FilaT(StringPool.DecodeString(5787)) & StringPool.DecodeString(131519)
                    End If
                    FilaT(StringPool.DecodeString(5802)) = Leer.Item(StringPool.DecodeString(1767))
                    FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(11984))
                    FilaT(StringPool.DecodeString(5868)) = LeerDts.Item(StringPool.DecodeString(15182))
                    FilaT(StringPool.DecodeString(5881)) = Leer.Item(StringPool.DecodeString(7967))
                    FilaT(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValueByKey(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(LeerDts.Item(StringPool.DecodeString(15247))))
                    FilaT(StringPool.DecodeString(4404)) = LeerDts.Item(StringPool.DecodeString(8138)) - (LeerDts.Item(StringPool.DecodeString(8151)) + LeerDts.Item(StringPool.DecodeString(8168)))
                    FilaT(StringPool.DecodeString(5894)) = LeerDts.Item(StringPool.DecodeString(8151)) + LeerDts.Item(StringPool.DecodeString(8168))
                    FilaT(StringPool.DecodeString(5913)) = LeerDts.Item(StringPool.DecodeString(8138))
                    Select Case LeerDts.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                            If LeerDts.Item(StringPool.DecodeString(15234)) <> 2 Then
                                If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then TotalPagado = TotalPagado + LeerDts.Item(StringPool.DecodeString(8138))
                                PagadoEfectivo = PagadoEfectivo + (1 * LeerDts.Item(StringPool.DecodeString(15158)))
                            End If
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Then
                                FilaT(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                            End If
                        Case StringPool.DecodeString(15279)
                            If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then EntregadoaCtaEfectivo = EntregadoaCtaEfectivo + LeerDts.Item(StringPool.DecodeString(8138))
                            ' Only three tipo_Programa entries are tested here, so a program type
                            ' that matches just the fourth one takes the GetDoubleById branch in
                            ' this pass.
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Then
                                EntregadoaCtaTarjeta = EntregadoaCtaTarjeta + (DbQueries.GetNumericValueFiltered(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(LeerDts.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), LeerDts.Item(StringPool.DecodeString(15282))))) * LeerDts.Item(StringPool.DecodeString(15158)))
                            Else
                                EntregadoaCtaTarjeta = EntregadoaCtaTarjeta + (DbQueries.GetDoubleById(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234)))) * LeerDts.Item(StringPool.DecodeString(15158)))
                            End If
                        Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                            If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then SaldoFavorEfectivo = SaldoFavorEfectivo + LeerDts.Item(StringPool.DecodeString(8138))
                        Case StringPool.DecodeString(15337)
                            If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then SaldoFavorTarjeta = SaldoFavorTarjeta + LeerDts.Item(StringPool.DecodeString(8138))
                    End Select
                    Select Case LeerDts.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                            FilaT(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                            FilaT(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & LeerDts.Item(StringPool.DecodeString(11984))
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & LeerDts.Item(StringPool.DecodeString(11984))
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & LeerDts.Item(StringPool.DecodeString(11984))
                            If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & LeerDts.Item(StringPool.DecodeString(11984))
                        Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                            FilaT(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                            FilaT(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                            FilaT(StringPool.DecodeString(5830)) = CStr(DbQueries.GetIntegerById(SalesDatabase, CLng(Leer.Item(StringPool.DecodeString(7899))))) & StringPool.DecodeString(29192) & LeerDts.Item(StringPool.DecodeString(11984))
                    End Select
                    If Leer.Item(StringPool.DecodeString(8083)) = 4 Then
                        FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & LeerDts.Item(StringPool.DecodeString(11984))
                        FilaT(StringPool.DecodeString(4404)) = 0
                        FilaT(StringPool.DecodeString(5894)) = 0
                        FilaT(StringPool.DecodeString(5913)) = 0
                    End If
                    tabla.Rows.Add(FilaT)
                End If
            End While
        End While
        ' Third pass, run only when List_Completo is set. Its rows get the same totals treatment,
        ' but their two label columns are set once, unconditionally, after the description logic.
        If List_Completo Then
            sSQL = StringPool.DecodeString(151859) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(94206) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
            sSQL = sSQL & StringPool.DecodeString(94303)
            Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            While Leer.Read
                Contador += 1
                sSQL = StringPool.DecodeString(159769) & Leer.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(158524)
                If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(94580) & tiendaSel & StringPool.DecodeString(1098)
                LeerDts = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
                While LeerDts.Read
                    If LeerDts.Item(StringPool.DecodeString(15234)) = 2 And LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                        TotalDevuelto = TotalDevuelto + LeerDts.Item(StringPool.DecodeString(8138))
                    Else
                        Dim FilaT As DataRow = tabla.NewRow
                        FilaT(StringPool.DecodeString(40640)) = Emp_Nombre
                        FilaT(StringPool.DecodeString(40655)) = espacio
                        If migracion Then FilaT(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                        FilaT(StringPool.DecodeString(1944)) = Desde
                        FilaT(StringPool.DecodeString(1957)) = Hasta
                        FilaT(StringPool.DecodeString(5774)) = Leer.Item(StringPool.DecodeString(7878))
                        FilaT(StringPool.DecodeString(4360)) = Leer.Item(StringPool.DecodeString(7899))
                        ' This pass copies the header value without any suffix, whatever the
                        ' invoice flags say.
                        FilaT(StringPool.DecodeString(5787)) = Leer.Item(StringPool.DecodeString(7899))
                        FilaT(StringPool.DecodeString(5802)) = Leer.Item(StringPool.DecodeString(1767))
                        FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(11984))
                        FilaT(StringPool.DecodeString(5868)) = LeerDts.Item(StringPool.DecodeString(15182))
                        FilaT(StringPool.DecodeString(5881)) = Leer.Item(StringPool.DecodeString(7967))
                        FilaT(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValueByKey(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(LeerDts.Item(StringPool.DecodeString(15247))))
                        FilaT(StringPool.DecodeString(4404)) = LeerDts.Item(StringPool.DecodeString(8138)) - (LeerDts.Item(StringPool.DecodeString(8151)) + LeerDts.Item(StringPool.DecodeString(8168)))
                        FilaT(StringPool.DecodeString(5894)) = LeerDts.Item(StringPool.DecodeString(8151)) + LeerDts.Item(StringPool.DecodeString(8168))
                        FilaT(StringPool.DecodeString(5913)) = LeerDts.Item(StringPool.DecodeString(8138))
                        Select Case LeerDts.Item(StringPool.DecodeString(15247))
                            Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                                If LeerDts.Item(StringPool.DecodeString(15234)) <> 2 Then
                                    If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then TotalPagado = TotalPagado + LeerDts.Item(StringPool.DecodeString(8138))
                                    PagadoEfectivo = PagadoEfectivo + (1 * LeerDts.Item(StringPool.DecodeString(15158)))
                                End If
                                ' This pass tests all four tipo_Programa entries, both when
                                ' replacing the label and in the card-rate branch below.
                                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                    FilaT(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                                End If
                            Case StringPool.DecodeString(15279)
                                If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then EntregadoaCtaEfectivo = EntregadoaCtaEfectivo + LeerDts.Item(StringPool.DecodeString(8138))
                                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                    EntregadoaCtaTarjeta = EntregadoaCtaTarjeta + (DbQueries.GetNumericValueFiltered(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(LeerDts.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), LeerDts.Item(StringPool.DecodeString(15282))))) * LeerDts.Item(StringPool.DecodeString(15158)))
                                Else
                                    EntregadoaCtaTarjeta = EntregadoaCtaTarjeta + (DbQueries.GetDoubleById(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234)))) * LeerDts.Item(StringPool.DecodeString(15158)))
                                End If
                            Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                                If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then SaldoFavorEfectivo = SaldoFavorEfectivo + LeerDts.Item(StringPool.DecodeString(8138))
                            Case StringPool.DecodeString(15337)
                                If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then SaldoFavorTarjeta = SaldoFavorTarjeta + LeerDts.Item(StringPool.DecodeString(8138))
                        End Select
                        Select Case LeerDts.Item(StringPool.DecodeString(15247))
                            ' Unlike the earlier passes, this Select Case does not touch the label
                            ' columns. Their values are assigned a few lines further down for
                            ' every row in this pass.
                            Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & LeerDts.Item(StringPool.DecodeString(11984))
                                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then FilaT(StringPool.DecodeString(5830)) = LeerDts.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & LeerDts.Item(StringPool.DecodeString(11984))
                                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & LeerDts.Item(StringPool.DecodeString(11984))
                                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & LeerDts.Item(StringPool.DecodeString(11984))
                            Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                                FilaT(StringPool.DecodeString(5830)) = CStr(DbQueries.GetIntegerById(SalesDatabase, CLng(Leer.Item(StringPool.DecodeString(7899))))) & StringPool.DecodeString(29192) & LeerDts.Item(StringPool.DecodeString(11984))
                        End Select
                        If Leer.Item(StringPool.DecodeString(8083)) = 4 Then
                            FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & LeerDts.Item(StringPool.DecodeString(11984))
                            FilaT(StringPool.DecodeString(4404)) = 0
                            FilaT(StringPool.DecodeString(5894)) = 0
                            FilaT(StringPool.DecodeString(5913)) = 0
                        End If
                        ' These two assignments run last, so every row from this pass carries the
                        ' same pair of labels whatever its type or header field.
                        FilaT(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                        FilaT(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)
                        tabla.Rows.Add(FilaT)
                    End If
                End While
            End While
        End If

        ' Each single-value sum below becomes 0 when the query returns no row or a DBNull, so
        ' later arithmetic never sees a null.
        sSQL = StringPool.DecodeString(61315) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(61709)
        If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(1098)
        Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        If Leer.Read Then ImporteVales = IIf(IsDBNull(Leer.Item(StringPool.DecodeString(61776))), 0, Leer.Item(StringPool.DecodeString(61776)))
        ' PagadoTarjeta comes from a separate sum, not from the detail loops. It is added to
        ' VentasNetas only, and is written on its own line only when it is positive.
        sSQL = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(94815) & tiendaSel & StringPool.DecodeString(1098)
        Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        If Leer.Read Then PagadoTarjeta = IIf(IsDBNull(Leer.Item(StringPool.DecodeString(62499))), 0, Leer.Item(StringPool.DecodeString(62499)))
        ' The header query of the negative pass has its store filter followed by two fixed
        ' suffixes appended in this order.
        sSQL = StringPool.DecodeString(94878) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
        sSQL = sSQL & StringPool.DecodeString(153115)
        sSQL = sSQL & StringPool.DecodeString(15000)
        Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        ' Fourth pass. Each detail here adds a row with negated amounts and subtracts from the
        ' totals. It neither skips details with numeric code 2 nor increments Contador.
        While Leer.Read
            sSQL = StringPool.DecodeString(95792) & Leer.Item(StringPool.DecodeString(8320))
            If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(95917) & tiendaSel & StringPool.DecodeString(1098)
            LeerDts = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            While LeerDts.Read
                Dim FilaT As DataRow = tabla.NewRow
                FilaT(StringPool.DecodeString(40640)) = Emp_Nombre
                FilaT(StringPool.DecodeString(40655)) = espacio
                If migracion Then FilaT(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                FilaT(StringPool.DecodeString(1944)) = Desde
                FilaT(StringPool.DecodeString(1957)) = Hasta
                FilaT(StringPool.DecodeString(5774)) = Leer.Item(StringPool.DecodeString(7878))
                FilaT(StringPool.DecodeString(4360)) = Leer.Item(StringPool.DecodeString(7899))
                ' The second copied column joins two header values with a StringPool separator,
                ' and the description that follows is prefixed with a StringPool entry.
                FilaT(StringPool.DecodeString(5787)) = Leer.Item(StringPool.DecodeString(7899)) & StringPool.DecodeString(18597) & Leer.Item(StringPool.DecodeString(18604))
                FilaT(StringPool.DecodeString(5802)) = Leer.Item(StringPool.DecodeString(17215))
                FilaT(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & LeerDts.Item(StringPool.DecodeString(11984))
                FilaT(StringPool.DecodeString(5868)) = LeerDts.Item(StringPool.DecodeString(15182))
                FilaT(StringPool.DecodeString(5881)) = Leer.Item(StringPool.DecodeString(7967))
                FilaT(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValueByKey(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(LeerDts.Item(StringPool.DecodeString(15247))))
                ' The second component may be DBNull here and is treated as 0. For a total of 50
                ' with components 8 and DBNull, net is -(50 + (8 + 0)) = -58, the components
                ' column holds 8 and the total column holds -50.
                FilaT(StringPool.DecodeString(4404)) = -(LeerDts.Item(StringPool.DecodeString(8138)) + (LeerDts.Item(StringPool.DecodeString(8151)) + IIf(IsDBNull(LeerDts.Item(StringPool.DecodeString(8168))), 0, LeerDts.Item(StringPool.DecodeString(8168)))))
                FilaT(StringPool.DecodeString(5894)) = LeerDts.Item(StringPool.DecodeString(8151)) + IIf(IsDBNull(LeerDts.Item(StringPool.DecodeString(8168))), 0, LeerDts.Item(StringPool.DecodeString(8168)))
                FilaT(StringPool.DecodeString(5913)) = -LeerDts.Item(StringPool.DecodeString(8138))
                ' Cash types subtract from TotalPagado and PagadoEfectivo without the
                ' header-field-4 test applied in the adding passes.
                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                    TotalPagado = TotalPagado - LeerDts.Item(StringPool.DecodeString(8138))
                    PagadoEfectivo = PagadoEfectivo - (1 * LeerDts.Item(StringPool.DecodeString(15158)))
                End If
                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15279) Then
                    ' Only the cash side checks the header field. The card side always subtracts
                    ' the looked-up rate times the second detail column, using the same four-entry
                    ' tipo_Programa test as the third pass.
                    If Leer.Item(StringPool.DecodeString(8083)) <> 4 Then EntregadoaCtaEfectivo = EntregadoaCtaEfectivo - LeerDts.Item(StringPool.DecodeString(8138))
                    If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                        EntregadoaCtaTarjeta = EntregadoaCtaTarjeta - (DbQueries.GetNumericValueFiltered(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(LeerDts.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), LeerDts.Item(StringPool.DecodeString(15282))))) * LeerDts.Item(StringPool.DecodeString(15158)))
                    Else
                        EntregadoaCtaTarjeta = EntregadoaCtaTarjeta - (DbQueries.GetDoubleById(SalesDatabase, CLng(LeerDts.Item(StringPool.DecodeString(15234)))) * LeerDts.Item(StringPool.DecodeString(15158)))
                    End If
                End If
                ' SaldoFavorEfectivo is reduced regardless of the header field. SaldoFavorTarjeta
                ' is reduced only for the type that matches the StringPool entry on the next line.
                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15322) Or LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15325) Or LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then SaldoFavorEfectivo = SaldoFavorEfectivo - LeerDts.Item(StringPool.DecodeString(8138))
                If LeerDts.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(95982) Then SaldoFavorTarjeta = SaldoFavorTarjeta - LeerDts.Item(StringPool.DecodeString(8138))
                ' Every row of this pass gets the same pair of label values, so it can be told
                ' apart from the adding passes.
                FilaT(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)
                FilaT(StringPool.DecodeString(1912)) = StringPool.DecodeString(95987)
                tabla.Rows.Add(FilaT)
            End While
        End While
        ' SumaEntradas covers the whole period and is subtracted in VentasNetas. SumaEntradasDia,
        ' read next, exists only for single-day periods.
        sSQL = StringPool.DecodeString(62510) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(62642) & tiendaSel & StringPool.DecodeString(1098)
        Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        If Leer.Read Then SumaEntradas = IIf(IsDBNull(Leer.Item(StringPool.DecodeString(62499))), 0, Leer.Item(StringPool.DecodeString(62499)))
        If Desde = Hasta Then
            sSQL = StringPool.DecodeString(62699) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then sSQL = sSQL & StringPool.DecodeString(62826) & tiendaSel & StringPool.DecodeString(1098)
            Leer = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            If Leer.Read Then SumaEntradasDia = IIf(IsDBNull(Leer.Item(StringPool.DecodeString(62499))), 0, Leer.Item(StringPool.DecodeString(62499)))
        End If

        ' Sends every row in Added state through the builder's insert command. It must run after
        ' all four passes, because rows added later would stay in memory. ii is overwritten with
        ' the number of rows saved.
        ii = adaptador3.Update(tabla)
        ' The favour balances are folded in only now, after all passes. For example, 200 paid plus
        ' 15 cash balance plus 5 card balance is written as 220.
        TotalPagado = TotalPagado + SaldoFavorEfectivo + SaldoFavorTarjeta
        Dim Grabado As Integer
        ' Each number is turned into text with CStr in the current culture, and one StringPool
        ' entry in that text is replaced by another before it is concatenated into the statement.
        ' Grabado keeps only the latest return value.
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(21725) & Replace(CStr(TotalPagado), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(21795) & Replace(CStr(EntregadoaCtaEfectivo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(21862) & Replace(CStr(EntregadoaCtaTarjeta), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(21925) & Replace(CStr(PagadoEfectivo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(21988) & Replace(CStr(TotalEntregadoaCta), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' Contador is written like the amounts, as the count of header rows from the first three
        ' passes.
        bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(CStr(Contador), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(22118) & Replace(CStr(SumaEntradas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(CStr(ImporteVales), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ValesVendidos = 0
        ' The vouchers figure comes from DbQueries.GetSumByDateRange over the same period and
        ' store, with "-1" passed as its third argument.
        ValesVendidos = DbQueries.GetSumByDateRange(SalesDatabase, Desde, Hasta, CStr(-1), tiendaSel)
        Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(96030))
        ' Example: ImporteVales 10, SumaEntradas 20, TotalEntregadoaCta 5, TotalDevuelto 3,
        ' SumaEntradasDia 0, PagadoTarjeta 100 gives -10 - 20 + 5 + 3 - 0 + 100 = 78. Subtracting
        ' ValesVendidos 4 on the next line leaves 74. TotalPagado is not part of this figure.
        VentasNetas = -ImporteVales - SumaEntradas + TotalEntregadoaCta + TotalDevuelto - SumaEntradasDia + PagadoTarjeta
        VentasNetas = VentasNetas - ValesVendidos
        ' Each of these breakdown lines is written only when its value is strictly positive. A
        ' zero or negative amount produces no statement, but it still counts in VentasNetas.
        If ValesVendidos > 0 Then
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(ValesVendidos), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63254))
        End If
        If TotalDevuelto > 0 Then
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(TotalDevuelto), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63661))
        End If
        ' This uses the same leading StringPool entry as the ValesVendidos line but a different
        ' trailing one.
        If ImporteVales > 0 Then bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(ImporteVales), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63372))
        If SumaEntradas > 0 Then
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(SumaEntradas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63419))
        End If
        If PagadoTarjeta > 0 Then
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(PagadoTarjeta), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63561))
        End If
        If TotalEntregadoaCta > 0 Then
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(TotalEntregadoaCta), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63626))
        End If
        If SumaEntradasDia > 0 Then
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(SumaEntradasDia), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63710))
        End If
        ' VentasNetas is written unconditionally, so zero or negative net sales still produce a
        ' line.
        bdInformes.GrabacionBD(StringPool.DecodeString(63755) & Replace(CStr(VentasNetas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' Label translation runs only when idiomaTrad differs from this StringPool entry. Each
        ' label comes from DbQueries.GetOrCreateValue on SalesDatabase and is wrapped between
        ' StringPool entries in its own statement.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(82095)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(160111)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(160164)) & StringPool.DecodeString(1098))
            ' The last two labels also carry the period bounds. These use ToShortDateString, so
            ' they follow the current culture rather than _dateFormat.
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString() & StringPool.DecodeString(1098))
            Grabado = bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString() & StringPool.DecodeString(1098))
        End If
    End Sub
End Class
