' Builds a report for one client (codCliente) over the range Desde to Hasta. It runs a series of
' queries against SalesDatabase, turns each result record into a row of a DataTable loaded from
' conexionInformes, and inserts those rows back through an OleDb adapter. While the rows are
' built, it keeps running unit and amount totals by category, a record counter and one more total,
' then writes them through bdInformes.GrabacionBD once every section has run. A second phase
' clears the table, reloads it from another select, fills it from one more query and saves it
' again. Last, when idiomaTrad differs from a pooled value, further GrabacionBD calls write values
' obtained through DbQueries.GetOrCreateValue.
Imports Utilidades.Funciones
Imports Resources
Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Takes all its input from class members, not parameters. Desde and Hasta bound every query's
    ''' dates and codCliente picks the client. tiendaSel, tipoventa, migracion, List_Completo,
    ''' impuestoincluido, tipo_Programa and idiomaTrad switch optional clauses and row formatting,
    ''' so all of them must be set before the call. The sections run in a fixed order because the
    ''' totals written near the end need every section's additions and subtractions.
    ''' </summary>
    Sub CrearListadoHistoricoXClientes()
        ' instruccion is reused for every query text in turn, including the inner per-record
        ' queries, so each use rebuilds it from scratch before running it.
        Dim instruccion As String = ""
        Dim RecordSet As Data.DataTableReader, RecordSet1 As Data.DataTableReader
        ' contador goes up only for records read by the second and fourth queries and for each
        ' outer record of the List_Completo query, whether or not a row is added for it. It is
        ' written out later as a total.
        Dim contador As Long = 0
        ' These Double accumulators are shared by all sections. The last query section subtracts
        ' from them, so a total can end below zero.
        Dim tUnidades_Blanco As Double = 0, tTotal_Blanco As Double = 0
        Dim tUnidades_Gris As Double = 0, tTotal_Gris As Double = 0
        Dim tUnidades_Difusor As Double = 0
        Dim tUnidades_Alquiler As Double = 0
        ' tot_devol grows only in the section that reads field 5958. No other section changes it.
        Dim tot_devol As Double = 0

        Dim Codigo As Integer
        ' Sends one statement to bdInformes before the report table is loaded, so its effect on
        ' that store comes before the Fill below. The returned value is kept in Codigo.
        Codigo = bdInformes.GrabacionBD(StringPool.DecodeString(121))

        ' This one table holds the first phase's rows and is reset and reused for the second
        ' phase.
        Dim table As New Data.DataTable
        ' The adapter's select text on conexionInformes defines the table's columns and loads any
        ' rows already present. Every row created later with table.NewRow takes this schema.
        Dim adaptador As New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        'PARA QUE FUNCIONE LA ORDEN "UPDATE"
        Dim cb As New OleDb.OleDbCommandBuilder(adaptador)
        ' GetInsertCommand(True) makes the builder name parameters after the source columns.
        ' Update later sends this insert for each row added with Rows.Add, while rows loaded by
        ' Fill stay Unchanged and are not resent.
        adaptador.InsertCommand = cb.GetInsertCommand(True)
        'RELLENAR EL DATA ADAPTER
        Dim numRegistros As Integer = adaptador.Fill(table)

        ' First query. Pooled fragments surround the two dates, formatted with _dateFormat, and
        ' codCliente is appended as raw text after the base clause.
        instruccion = StringPool.DecodeString(164874) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(165976) & codCliente
        ' When a store is selected, the same tiendaSel value is spliced into four places of an
        ' extra clause. An empty tiendaSel leaves the query with no store filter.
        If tiendaSel <> "" Then
            instruccion = instruccion & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel & StringPool.DecodeString(18390) & tiendaSel & StringPool.DecodeString(166047) & tiendaSel & StringPool.DecodeString(1098)
        End If
        ' tipoventa is compared with two pooled values to choose one of two extra clauses. Any
        ' other value adds no clause, so records of both kinds come back.
        If tipoventa = StringPool.DecodeString(15268) Then
            instruccion = instruccion & StringPool.DecodeString(166122)
        ElseIf tipoventa = StringPool.DecodeString(15279) Then
            instruccion = instruccion & StringPool.DecodeString(166167)
        End If
        ' A pooled closing fragment is appended after any optional clauses. It must stay last
        ' because those clauses are placed in front of it.
        instruccion = instruccion & StringPool.DecodeString(7778)

        ' In this loop each record yields exactly one table row.
        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            Dim row As Data.DataRow = table.NewRow
            ' Columns 4360 and 5787 both take field 7899 here. In the last section, 5787 gets a
            ' combined text instead.
            row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
            row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(7899))
            row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(7899))
            ' Columns 5802, 5830, 5868 and 5881 are copied straight from the record. Column 5830
            ' may be overwritten further down by the category and field 8083 checks.
            row(StringPool.DecodeString(5802)) = RecordSet(StringPool.DecodeString(17215))
            row(StringPool.DecodeString(5830)) = RecordSet(StringPool.DecodeString(11984))
            row(StringPool.DecodeString(5868)) = RecordSet(StringPool.DecodeString(15182))
            row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(7967))
            ' With impuestoincluido True, field 8138 is taken as the gross amount: column 4404
            ' gets it minus the sum of fields 8151 and 8168, 5894 gets that sum, and 5913 the
            ' gross. For example, 121, 15 and 6 give 100, 21 and 121.
            If impuestoincluido = True Then
                row(StringPool.DecodeString(4404)) = RecordSet(StringPool.DecodeString(8138)) - (RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168)))
                row(StringPool.DecodeString(5894)) = RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168))
                row(StringPool.DecodeString(5913)) = RecordSet(StringPool.DecodeString(8138))
            Else
                ' With impuestoincluido False, field 8138 is the net amount, so the same 121, 15
                ' and 6 give 121, 21 and 142.
                row(StringPool.DecodeString(4404)) = RecordSet(StringPool.DecodeString(8138))
                row(StringPool.DecodeString(5894)) = RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168))
                row(StringPool.DecodeString(5913)) = RecordSet(StringPool.DecodeString(8138)) + (RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168)))
            End If

            ' This first Select only updates running totals by the category in field 15247. The
            ' second Select below only formats the row, so a category can appear in one without
            ' the other.
            Select Case RecordSet(StringPool.DecodeString(15247))
                Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                    ' Records whose field 15234 equals 2 add nothing to the first group's totals.
                    ' Within the group, records whose field 8083 equals 4 still add to
                    ' tTotal_Blanco but not to tUnidades_Blanco.
                    If RecordSet(StringPool.DecodeString(15234)) <> 2 Then
                        If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Blanco = tUnidades_Blanco + RecordSet(StringPool.DecodeString(8138))
                        ' tTotal_Blanco grows by field 15158 itself, so three records holding 2, 1
                        ' and 4 add 7.
                        tTotal_Blanco = tTotal_Blanco + 1 * RecordSet(StringPool.DecodeString(15158))
                    End If
                Case StringPool.DecodeString(15279)
                    If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Gris = tUnidades_Gris + RecordSet(StringPool.DecodeString(8138))
                    ' If tipo_Programa contains any of four pooled substrings, the per-unit value
                    ' comes from GetNumericValueFiltered on field 15234 and field 15282, or a
                    ' pooled default when 15282 is DBNull. Otherwise it comes from GetDoubleById
                    ' on 15234 alone. Either value is multiplied by field 15158, so 2.5 and 4 add
                    ' 10 to tTotal_Gris.
                    If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                        tTotal_Gris = tTotal_Gris + DbQueries.GetNumericValueFiltered(SalesDatabase, RecordSet(StringPool.DecodeString(15234)), IIf(IsDBNull(RecordSet(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), RecordSet(StringPool.DecodeString(15282)))) * RecordSet(StringPool.DecodeString(15158))
                    Else
                        tTotal_Gris = tTotal_Gris + DbQueries.GetDoubleById(SalesDatabase, RecordSet(StringPool.DecodeString(15234))) * RecordSet(StringPool.DecodeString(15158))
                    End If
                ' The remaining two groups only count units, and both skip records whose field
                ' 8083 equals 4.
                Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                    If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Difusor = tUnidades_Difusor + RecordSet(StringPool.DecodeString(8138))
                Case StringPool.DecodeString(15337)
                    If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Alquiler = tUnidades_Alquiler + RecordSet(StringPool.DecodeString(8138))
            End Select
            Select Case RecordSet(StringPool.DecodeString(15247))
                ' This list includes two categories, 29012 and 29023, that the first Select does
                ' not handle. Those rows are formatted but add nothing to any total.
                Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                    ' Every category in this branch gets the same pair of pooled values in columns
                    ' 1884 and 1912. Only the description changes per category below.
                    row(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                    row(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                    ' The description overrides are tested one after another, each overwriting
                    ' column 5830. The category values tested differ, so at most one applies to a
                    ' record.
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then row(StringPool.DecodeString(5830)) = RecordSet(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & RecordSet(StringPool.DecodeString(11984))
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then row(StringPool.DecodeString(5830)) = RecordSet(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & RecordSet(StringPool.DecodeString(11984))
                    ' For categories 15337 and 29023, the description drops field 15158 and keeps
                    ' only a pooled prefix plus field 11984.
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then row(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & RecordSet(StringPool.DecodeString(11984))
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then row(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & RecordSet(StringPool.DecodeString(11984))
                Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                    row(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                    row(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                    ' For the last two categories, the description starts with the integer
                    ' GetIntegerById returns for field 7899, followed by a pooled separator and
                    ' field 11984.
                    row(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, RecordSet(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & RecordSet(StringPool.DecodeString(11984))
            End Select
            ' This check runs after both Selects, so its description prefix and zeroed amounts win
            ' over what they set. The row is still added, with 0 in columns 4404, 5894 and 5913.
            If RecordSet(StringPool.DecodeString(8083)) = 4 Then
                row(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & RecordSet(StringPool.DecodeString(11984))
                row(StringPool.DecodeString(4404)) = 0
                row(StringPool.DecodeString(5894)) = 0
                row(StringPool.DecodeString(5913)) = 0
            End If
            ' A row from NewRow is inserted later only if it is added to the table here.
            table.Rows.Add(row)
        Loop
        ' The reader is closed before the variable is pointed at the next query's reader.
        RecordSet.Close()

        ' Second query. It uses the same date and client pieces with another base fragment, a
        ' three-place store clause and no tipoventa clause.
        instruccion = StringPool.DecodeString(166210) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(165976) & codCliente
        If tiendaSel <> "" Then
            instruccion = instruccion & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel & StringPool.DecodeString(18390) & tiendaSel & StringPool.DecodeString(1098)
        End If
        instruccion = instruccion & StringPool.DecodeString(7778)

        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            ' contador counts every record read here, including those for which TryGetAmount adds
            ' no row.
            contador = contador + 1
            Dim yacargado As Double = 0
            ' A row is added only when TryGetAmount returns True. The value of yacargado after the
            ' call goes, negated, into column 5913 with the other two amount columns at 0, so 50
            ' becomes -50.
            If DbQueries.TryGetAmount(SalesDatabase, RecordSet(StringPool.DecodeString(8320)), yacargado, False) Then
                Dim row As Data.DataRow = table.NewRow
                row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
                ' Here columns 4360 and 5787 take field 8320 rather than 7899, and the description
                ' is a fixed pooled text.
                row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(8320))
                row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(8320))
                row(StringPool.DecodeString(5802)) = RecordSet(StringPool.DecodeString(1767))
                row(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
                row(StringPool.DecodeString(5868)) = RecordSet(StringPool.DecodeString(7950))
                row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(7967))
                ' Unlike the first section, this row copies field 8083 into column 4456.
                row(StringPool.DecodeString(4456)) = RecordSet(StringPool.DecodeString(8083))
                row(StringPool.DecodeString(4404)) = 0
                row(StringPool.DecodeString(5894)) = 0
                row(StringPool.DecodeString(5913)) = -yacargado
                row(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
                row(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
                table.Rows.Add(row)
            End If
        Loop
        RecordSet.Close()

        ' Third query. It repeats the first section's shape with other base, store-clause and
        ' closing fragments, while the tipoventa clauses are the same. The loop below matches the
        ' first one line for line.
        instruccion = StringPool.DecodeString(167088) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(168238) & codCliente
        If tiendaSel <> "" Then
            instruccion = instruccion & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel & StringPool.DecodeString(18390) & tiendaSel & StringPool.DecodeString(168313) & tiendaSel & StringPool.DecodeString(1098)
        End If
        If tipoventa = StringPool.DecodeString(15268) Then
            instruccion = instruccion & StringPool.DecodeString(166122)
        ElseIf tipoventa = StringPool.DecodeString(15279) Then
            instruccion = instruccion & StringPool.DecodeString(166167)
        End If
        instruccion = instruccion & StringPool.DecodeString(11772)

        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            Dim row As Data.DataRow = table.NewRow
            row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
            row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(7899))
            row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(7899))
            row(StringPool.DecodeString(5802)) = RecordSet(StringPool.DecodeString(17215))
            row(StringPool.DecodeString(5830)) = RecordSet(StringPool.DecodeString(11984))
            row(StringPool.DecodeString(5868)) = RecordSet(StringPool.DecodeString(15182))
            row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(7967))
            ' Same amount split as in the first section: 121, 15 and 6 give 100, 21 and 121 when
            ' True, and 121, 21 and 142 when False.
            If impuestoincluido = True Then
                row(StringPool.DecodeString(4404)) = RecordSet(StringPool.DecodeString(8138)) - (RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168)))
                row(StringPool.DecodeString(5894)) = RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168))
                row(StringPool.DecodeString(5913)) = RecordSet(StringPool.DecodeString(8138))
            Else
                row(StringPool.DecodeString(4404)) = RecordSet(StringPool.DecodeString(8138))
                row(StringPool.DecodeString(5894)) = RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168))
                row(StringPool.DecodeString(5913)) = RecordSet(StringPool.DecodeString(8138)) + (RecordSet(StringPool.DecodeString(8151)) + RecordSet(StringPool.DecodeString(8168)))
            End If

            ' Records from this query feed the same accumulators as the first section, so a record
            ' returned by both queries would be counted in both.
            Select Case RecordSet(StringPool.DecodeString(15247))
                Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                    If RecordSet(StringPool.DecodeString(15234)) <> 2 Then
                        If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Blanco = tUnidades_Blanco + RecordSet(StringPool.DecodeString(8138))
                        tTotal_Blanco = tTotal_Blanco + 1 * RecordSet(StringPool.DecodeString(15158))
                    End If
                Case StringPool.DecodeString(15279)
                    If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Gris = tUnidades_Gris + RecordSet(StringPool.DecodeString(8138))
                    If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                        tTotal_Gris = tTotal_Gris + DbQueries.GetNumericValueFiltered(SalesDatabase, RecordSet(StringPool.DecodeString(15234)), IIf(IsDBNull(RecordSet(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), RecordSet(StringPool.DecodeString(15282)))) * RecordSet(StringPool.DecodeString(15158))
                    Else
                        tTotal_Gris = tTotal_Gris + DbQueries.GetDoubleById(SalesDatabase, RecordSet(StringPool.DecodeString(15234))) * RecordSet(StringPool.DecodeString(15158))
                    End If
                Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                    If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Difusor = tUnidades_Difusor + RecordSet(StringPool.DecodeString(8138))
                Case StringPool.DecodeString(15337)
                    If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Alquiler = tUnidades_Alquiler + RecordSet(StringPool.DecodeString(8138))
            End Select
            Select Case RecordSet(StringPool.DecodeString(15247))
                Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                    row(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                    row(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then row(StringPool.DecodeString(5830)) = RecordSet(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & RecordSet(StringPool.DecodeString(11984))
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then row(StringPool.DecodeString(5830)) = RecordSet(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & RecordSet(StringPool.DecodeString(11984))
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then row(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & RecordSet(StringPool.DecodeString(11984))
                    If RecordSet(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then row(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & RecordSet(StringPool.DecodeString(11984))
                Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                    row(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                    row(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                    row(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, RecordSet(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & RecordSet(StringPool.DecodeString(11984))
            End Select
            ' Same override as in the first section. It must stay after the formatting Select so
            ' that it wins.
            If RecordSet(StringPool.DecodeString(8083)) = 4 Then
                row(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & RecordSet(StringPool.DecodeString(11984))
                row(StringPool.DecodeString(4404)) = 0
                row(StringPool.DecodeString(5894)) = 0
                row(StringPool.DecodeString(5913)) = 0
            End If
            table.Rows.Add(row)
        Loop
        RecordSet.Close()

        ' Fourth query. It mirrors the second section with the third section's fragments, and
        ' contador and the TryGetAmount rule behave as they do there.
        instruccion = StringPool.DecodeString(168392) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(168238) & codCliente
        If tiendaSel <> "" Then
            instruccion = instruccion & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel & StringPool.DecodeString(18390) & tiendaSel & StringPool.DecodeString(1098)
        End If
        instruccion = instruccion & StringPool.DecodeString(11772)

        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            contador = contador + 1
            Dim yacargado As Double = 0
            If DbQueries.TryGetAmount(SalesDatabase, RecordSet(StringPool.DecodeString(8320)), yacargado, False) Then
                Dim row As Data.DataRow = table.NewRow
                row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
                row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(8320))
                row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(8320))
                row(StringPool.DecodeString(5802)) = RecordSet(StringPool.DecodeString(1767))
                row(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
                row(StringPool.DecodeString(5868)) = RecordSet(StringPool.DecodeString(7950))
                row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(7967))
                row(StringPool.DecodeString(4456)) = RecordSet(StringPool.DecodeString(8083))
                row(StringPool.DecodeString(4404)) = 0
                row(StringPool.DecodeString(5894)) = 0
                row(StringPool.DecodeString(5913)) = -yacargado
                row(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
                row(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
                table.Rows.Add(row)
            End If
        Loop
        RecordSet.Close()

        ' Only when List_Completo is True. An outer query lists records for codCliente in the date
        ' range, with both dates placed twice in its text. For each record, an inner query fetches
        ' its detail lines by field 7899.
        If List_Completo Then
            instruccion = StringPool.DecodeString(169302) & codCliente & StringPool.DecodeString(170348) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(14625) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(14746)
            ' Here the store clause is added only when migracion is also True. In the first four
            ' sections, a non-empty tiendaSel is enough.
            If migracion And tiendaSel <> "" Then
                instruccion = instruccion & StringPool.DecodeString(14844) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
            End If
            instruccion = instruccion & StringPool.DecodeString(15000)
            RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
            Do While RecordSet.Read()
                ' Counts each outer record, even one with no detail lines.
                contador = contador + 1
                ' The inner query text is rebuilt for every outer record. tipoventa appends the
                ' same kind of filter as before, but with different fragments.
                instruccion = StringPool.DecodeString(15033) & RecordSet(StringPool.DecodeString(7899))
                If tipoventa = StringPool.DecodeString(15268) Then
                    instruccion = instruccion & StringPool.DecodeString(170465)
                ElseIf tipoventa = StringPool.DecodeString(15279) Then
                    instruccion = instruccion & StringPool.DecodeString(170508)
                End If
                RecordSet1 = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
                Do While RecordSet1.Read()
                    Dim row As Data.DataRow = table.NewRow
                    ' When the outer record's field 7878 is DBNull, field 1726 fills column 5774
                    ' instead.
                    If IsDBNull(RecordSet(StringPool.DecodeString(7878))) Then
                        row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(1726))
                    Else
                        row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
                    End If
                    row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(8320))
                    row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(8320))
                    ' A field 1767 that is empty after Trim is replaced by a pooled default. IIf
                    ' evaluates both branches, so the field is read either way.
                    row(StringPool.DecodeString(5802)) = IIf(RecordSet(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RecordSet(StringPool.DecodeString(1767)))
                    ' The description joins the detail's field 15158 and field 11984 with a pooled
                    ' separator, with no category-based prefix.
                    row(StringPool.DecodeString(5830)) = RecordSet1(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & RecordSet1(StringPool.DecodeString(11984))
                    row(StringPool.DecodeString(5868)) = RecordSet1(StringPool.DecodeString(15182))
                    ' When the detail field 15211 equals -1, column 5868 is replaced by the result
                    ' of DbQueries.JoinRowValues, built from the outer field 8320 and the detail
                    ' fields 15234 and 15247.
                    If RecordSet1(StringPool.DecodeString(15211)) = -1 Then row(StringPool.DecodeString(5868)) = DbQueries.JoinRowValues(SalesDatabase, RecordSet(StringPool.DecodeString(8320)), RecordSet1(StringPool.DecodeString(15234)), RecordSet1(StringPool.DecodeString(15247)), False)
                    row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(7967))
                    row(StringPool.DecodeString(4456)) = RecordSet(StringPool.DecodeString(8083))
                    ' These amounts ignore impuestoincluido and always use the gross split: 121,
                    ' 15 and 6 give 100, 21 and 121.
                    row(StringPool.DecodeString(4404)) = RecordSet1(StringPool.DecodeString(8138)) - (RecordSet1(StringPool.DecodeString(8151)) + RecordSet1(StringPool.DecodeString(8168)))
                    row(StringPool.DecodeString(5894)) = RecordSet1(StringPool.DecodeString(8151)) + RecordSet1(StringPool.DecodeString(8168))
                    row(StringPool.DecodeString(5913)) = RecordSet1(StringPool.DecodeString(8138))
                    ' Same totals rule as in the first section, except that the test for 4 reads
                    ' field 8083 of the outer record. It therefore applies to all detail lines of
                    ' that record alike.
                    Select Case RecordSet1(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                            If RecordSet1(StringPool.DecodeString(15234)) <> 2 Then
                                If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Blanco = tUnidades_Blanco + RecordSet1(StringPool.DecodeString(8138))
                                tTotal_Blanco = tTotal_Blanco + 1 * RecordSet1(StringPool.DecodeString(15158))
                            End If
                        Case StringPool.DecodeString(15279)
                            If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Gris = tUnidades_Gris + RecordSet1(StringPool.DecodeString(8138))
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                tTotal_Gris = tTotal_Gris + DbQueries.GetNumericValueFiltered(SalesDatabase, RecordSet1(StringPool.DecodeString(15234)), IIf(IsDBNull(RecordSet1(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), RecordSet1(StringPool.DecodeString(15282)))) * RecordSet1(StringPool.DecodeString(15158))
                            Else
                                tTotal_Gris = tTotal_Gris + DbQueries.GetDoubleById(SalesDatabase, RecordSet1(StringPool.DecodeString(15234))) * RecordSet1(StringPool.DecodeString(15158))
                            End If
                        Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                            If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Difusor = tUnidades_Difusor + RecordSet1(StringPool.DecodeString(8138))
                        Case StringPool.DecodeString(15337)
                            If RecordSet(StringPool.DecodeString(8083)) <> 4 Then tUnidades_Alquiler = tUnidades_Alquiler + RecordSet1(StringPool.DecodeString(8138))
                    End Select
                    ' All detail rows get the same pooled pair in columns 1884 and 1912, whatever
                    ' their category.
                    row(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                    row(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)
                    table.Rows.Add(row)
                Loop
                ' After the detail lines, one extra row per outer record is added when
                ' TryGetAmount returns True, as in the second section, but with column 5868 taken
                ' from field 15390.
                Dim yacargado As Double = 0
                If DbQueries.TryGetAmount(SalesDatabase, RecordSet(StringPool.DecodeString(8320)), yacargado, False) Then
                    Dim row As Data.DataRow = table.NewRow
                    row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
                    row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(8320))
                    row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(8320))
                    row(StringPool.DecodeString(5802)) = IIf(RecordSet(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RecordSet(StringPool.DecodeString(1767)))
                    row(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
                    row(StringPool.DecodeString(5868)) = RecordSet(StringPool.DecodeString(15390))
                    row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(7967))
                    row(StringPool.DecodeString(4456)) = RecordSet(StringPool.DecodeString(8083))
                    row(StringPool.DecodeString(4404)) = 0
                    row(StringPool.DecodeString(5894)) = 0
                    row(StringPool.DecodeString(5913)) = -yacargado
                    row(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
                    row(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
                    table.Rows.Add(row)
                End If
            Loop
        End If

        ' One row per record. Column 4456 is set to -1 and field 20724 is negated into both 4404
        ' and 5913, so 30 gives -30. No total changes here.
        instruccion = StringPool.DecodeString(20034) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(170549) & codCliente
        ' As in the List_Completo query, the store filter needs both migracion and a non-empty
        ' tiendaSel.
        If migracion And tiendaSel <> "" Then
            instruccion = instruccion & StringPool.DecodeString(18554) & tiendaSel & StringPool.DecodeString(1098)
        End If
        instruccion = instruccion & StringPool.DecodeString(15000)
        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            Dim row As Data.DataRow = table.NewRow
            row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
            row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(7899))
            row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(7899))
            row(StringPool.DecodeString(5802)) = IIf(RecordSet(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RecordSet(StringPool.DecodeString(1767)))
            ' Column 5815 gets an empty string when field 7929's text is empty, otherwise the
            ' field itself.
            row(StringPool.DecodeString(5815)) = IIf(RecordSet(StringPool.DecodeString(7929)).ToString.Length = 0, "", RecordSet(StringPool.DecodeString(7929)))
            row(StringPool.DecodeString(5830)) = StringPool.DecodeString(20644)
            row(StringPool.DecodeString(5868)) = RecordSet(StringPool.DecodeString(7950))
            ' Column 5881 holds a fixed pooled text instead of a field from the record.
            row(StringPool.DecodeString(5881)) = StringPool.DecodeString(20695)
            row(StringPool.DecodeString(4456)) = -1
            row(StringPool.DecodeString(4404)) = -RecordSet(StringPool.DecodeString(20724))
            row(StringPool.DecodeString(5894)) = 0
            row(StringPool.DecodeString(5913)) = -RecordSet(StringPool.DecodeString(20724))
            row(StringPool.DecodeString(1884)) = StringPool.DecodeString(20759)
            row(StringPool.DecodeString(1912)) = StringPool.DecodeString(20764)
            table.Rows.Add(row)
        Loop

        ' Each record adds a row whose 4404 and 5913 both hold field 5958, and the same value is
        ' added to tot_devol, so records holding 10 and 5 leave 15.
        instruccion = StringPool.DecodeString(170672) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(171972) & codCliente
        If migracion And tiendaSel <> "" Then
            ' With migracion and a store, tiendaSel is spliced into five places of the clause.
            instruccion = instruccion & StringPool.DecodeString(16855) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(16999) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel & StringPool.DecodeString(1098)
        End If
        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            Dim row As Data.DataRow = table.NewRow
            row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(1726))
            row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(17198))
            row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(17198))
            row(StringPool.DecodeString(5802)) = RecordSet(StringPool.DecodeString(17215))
            ' The description is a pooled prefix followed by field 17291.
            row(StringPool.DecodeString(5830)) = StringPool.DecodeString(17236) & RecordSet(StringPool.DecodeString(17291))
            row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(17314))
            ' Column 4456 is taken from field 17331 of this query rather than field 8083.
            row(StringPool.DecodeString(4456)) = RecordSet(StringPool.DecodeString(17331))
            row(StringPool.DecodeString(4404)) = RecordSet(StringPool.DecodeString(5958))
            row(StringPool.DecodeString(5894)) = 0
            row(StringPool.DecodeString(5913)) = RecordSet(StringPool.DecodeString(5958))
            row(StringPool.DecodeString(1884)) = StringPool.DecodeString(17352)
            row(StringPool.DecodeString(1912)) = StringPool.DecodeString(17355)
            row(StringPool.DecodeString(5868)) = RecordSet(StringPool.DecodeString(5935))
            ' tot_devol sums field 5958 exactly as it was stored in the rows, with no sign change.
            tot_devol = tot_devol + RecordSet(StringPool.DecodeString(5958))
            table.Rows.Add(row)
        Loop

        ' Last section. An outer query lists records, and for each one an inner query by field
        ' 7899 fetches detail lines. These lines produce rows with negated amounts and reduce the
        ' running totals.
        instruccion = StringPool.DecodeString(172037) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(172685) & codCliente
        If migracion And tiendaSel <> "" Then
            instruccion = instruccion & StringPool.DecodeString(18254) & tiendaSel & StringPool.DecodeString(18327) & tiendaSel & StringPool.DecodeString(18390) & tiendaSel & StringPool.DecodeString(1098)
        End If
        ' Two closing fragments are appended in this order after the optional store clause.
        instruccion = instruccion & StringPool.DecodeString(172754)
        instruccion = instruccion & StringPool.DecodeString(15000)
        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            ' The inner query gets the store clause only under migracion, then the same tipoventa
            ' fragments as the List_Completo inner query.
            instruccion = StringPool.DecodeString(18455) & RecordSet(StringPool.DecodeString(7899))
            If migracion And tiendaSel <> "" Then
                instruccion = instruccion & StringPool.DecodeString(18554) & tiendaSel & StringPool.DecodeString(1098)
            End If
            If tipoventa = StringPool.DecodeString(15268) Then
                instruccion = instruccion & StringPool.DecodeString(170465)
            ElseIf tipoventa = StringPool.DecodeString(15279) Then
                instruccion = instruccion & StringPool.DecodeString(170508)
            End If
            RecordSet1 = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
            Do While RecordSet1.Read()
                Dim row As Data.DataRow = table.NewRow
                row(StringPool.DecodeString(5774)) = RecordSet(StringPool.DecodeString(7878))
                row(StringPool.DecodeString(4360)) = RecordSet(StringPool.DecodeString(8320))
                ' Column 5787 joins field 8320 and field 18604 with a pooled separator. In the
                ' other sections it repeats the 4360 value.
                row(StringPool.DecodeString(5787)) = RecordSet(StringPool.DecodeString(8320)) & StringPool.DecodeString(18597) & RecordSet(StringPool.DecodeString(18604))
                row(StringPool.DecodeString(5802)) = IIf(RecordSet(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RecordSet(StringPool.DecodeString(1767)))
                row(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & RecordSet1(StringPool.DecodeString(11984))
                row(StringPool.DecodeString(5868)) = RecordSet1(StringPool.DecodeString(15182))
                row(StringPool.DecodeString(5881)) = RecordSet(StringPool.DecodeString(7967))
                row(StringPool.DecodeString(4456)) = RecordSet(StringPool.DecodeString(8083))
                ' Amounts are negated after the net split: for 121, 15 and 6, column 4404 gets
                ' -142, 5894 gets -21 and 5913 gets -121.
                row(StringPool.DecodeString(4404)) = -(RecordSet1(StringPool.DecodeString(8138)) + (RecordSet1(StringPool.DecodeString(8151)) + RecordSet1(StringPool.DecodeString(8168))))
                row(StringPool.DecodeString(5894)) = -(RecordSet1(StringPool.DecodeString(8151)) + RecordSet1(StringPool.DecodeString(8168)))
                row(StringPool.DecodeString(5913)) = -RecordSet1(StringPool.DecodeString(8138))
                ' Totals are reduced with no test of field 8083 or field 15234, so every detail
                ' line counts against its category. tTotal_Blanco drops by field 15158, and
                ' tTotal_Gris drops by the looked-up value times 15158, mirroring the additions.
                Select Case RecordSet1(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                        tUnidades_Blanco = tUnidades_Blanco - RecordSet1(StringPool.DecodeString(8138))
                        tTotal_Blanco = tTotal_Blanco - 1 * RecordSet1(StringPool.DecodeString(15158))
                    Case StringPool.DecodeString(15279)
                        tUnidades_Gris = tUnidades_Gris - RecordSet1(StringPool.DecodeString(8138))
                        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                            tTotal_Gris = tTotal_Gris - DbQueries.GetNumericValueFiltered(SalesDatabase, RecordSet1(StringPool.DecodeString(15234)), IIf(IsDBNull(RecordSet1(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), RecordSet1(StringPool.DecodeString(15282)))) * RecordSet1(StringPool.DecodeString(15158))
                        Else
                            tTotal_Gris = tTotal_Gris - DbQueries.GetDoubleById(SalesDatabase, RecordSet1(StringPool.DecodeString(15234))) * RecordSet1(StringPool.DecodeString(15158))
                        End If
                    Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                        tUnidades_Difusor = tUnidades_Difusor - RecordSet1(StringPool.DecodeString(8138))
                    Case StringPool.DecodeString(15337)
                        tUnidades_Alquiler = tUnidades_Alquiler - RecordSet1(StringPool.DecodeString(8138))
                End Select
                ' Detail lines in category 18693 get their own description prefix. That category
                ' changes no total above.
                If RecordSet1(StringPool.DecodeString(15247)) = StringPool.DecodeString(18693) Then row(StringPool.DecodeString(5830)) = StringPool.DecodeString(18698) & RecordSet1(StringPool.DecodeString(11984))
                row(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)
                row(StringPool.DecodeString(1912)) = StringPool.DecodeString(95987)
                table.Rows.Add(row)
            Loop
        Loop

        Dim actualizarTabla As Integer
        ' Update sends one insert per added row through the command built at the top. It must run
        ' before table.Reset below, which discards the rows.
        actualizarTabla = adaptador.Update(table)

        ' Runs after every section, so the written tUnidades_Blanco is the sum of the three unit
        ' totals. tUnidades_Difusor and tUnidades_Alquiler are not written on their own.
        tUnidades_Blanco = tUnidades_Blanco + tUnidades_Difusor + tUnidades_Alquiler

        ' Each total is converted to text with the current culture, then one pooled fragment in
        ' that text is replaced by another before it is appended to the statement.
        bdInformes.GrabacionBD(StringPool.DecodeString(21725) & Replace(tUnidades_Blanco, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        bdInformes.GrabacionBD(StringPool.DecodeString(21795) & Replace(tUnidades_Gris, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        bdInformes.GrabacionBD(StringPool.DecodeString(21862) & Replace(tTotal_Gris, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim Desc1 As Integer
        ' tTotal_Blanco goes through the same text conversion and replacement as the unit totals.
        Desc1 = bdInformes.GrabacionBD(StringPool.DecodeString(21925) & Replace(tTotal_Blanco, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim Desc2 As Integer
        ' contador goes through the same replacement even though it holds a whole number.
        Desc2 = bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(contador, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim Desc3 As Integer
        Desc3 = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(tot_devol, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' This statement carries Emp_Nombre, espacio and the two dates formatted with
        ' ToShortDateString, which follows the current culture rather than the _dateFormat used in
        ' the queries.
        bdInformes.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) & Desde.ToShortDateString & StringPool.DecodeString(22313) & Hasta.ToShortDateString & StringPool.DecodeString(7637))

        If migracion = True Then
            ' Only under migracion is a further statement written, carrying tiendaSel.
            Dim Desc4 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
        End If
        Dim Desc As Integer
        ' Written unconditionally after the totals and header, before the table is reused.
        Desc = bdInformes.GrabacionBD(StringPool.DecodeString(22378))

        ' Reset removes rows and columns, so the next Fill rebuilds the schema from the new
        ' select. The builder and insert command are recreated for the same reason.
        table.Reset()
        adaptador = New OleDb.OleDbDataAdapter(StringPool.DecodeString(22429), conexionInformes)
        cb = New OleDb.OleDbCommandBuilder(adaptador)
        adaptador.InsertCommand = cb.GetInsertCommand(True)
        Dim numRegistros1 As Integer = adaptador.Fill(table)

        ' Second-phase query. It uses the date range and, when tiendaSel is non-empty, a store
        ' clause; codCliente is not part of it.
        instruccion = StringPool.DecodeString(172817) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            instruccion = instruccion & StringPool.DecodeString(22991) & tiendaSel & StringPool.DecodeString(1098)
        End If

        RecordSet = SalesDatabase.ConsultaBD_DataTableReader(instruccion)
        Do While RecordSet.Read()
            Dim row1 As Data.DataRow = table.NewRow
            ' Each record sets three columns. The third takes field 23052's text with one pooled
            ' substring replaced by another.
            row1(StringPool.DecodeString(1944)) = RecordSet(StringPool.DecodeString(1726)) : row1(StringPool.DecodeString(1754)) = RecordSet(StringPool.DecodeString(23039)) : row1(StringPool.DecodeString(5802)) = RecordSet(StringPool.DecodeString(23052)).ToString.Replace(StringPool.DecodeString(173253), StringPool.DecodeString(173256))
            table.Rows.Add(row1)
        Loop

        ' Inserts the second-phase rows through the new adapter's insert command.
        Dim r1 As Integer = adaptador.Update(table)

        ' When idiomaTrad differs from the pooled value, each statement below combines a pooled
        ' prefix, the text GetOrCreateValue returns for a pooled key, and a closing fragment. With
        ' any other value, none of them run.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            Dim Desc7, Desc8, Desc9, Desc10, Desc11, Desc12, Desc13, Desc14, Desc15, Desc16, Desc17, Desc18, Desc19, Desc20, Desc21, Desc22, Desc23, Desc24, Desc25 As Integer

            Desc7 = bdInformes.GrabacionBD(StringPool.DecodeString(31808) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            ' The same key 31867 is looked up twice, once for each of two different statements.
            ' Keys 7899 and 7950 are likewise reused below.
            Desc8 = bdInformes.GrabacionBD(StringPool.DecodeString(173259) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            Desc9 = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            Desc10 = bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            Desc11 = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            Desc12 = bdInformes.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            Desc13 = bdInformes.GrabacionBD(StringPool.DecodeString(173324) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            Desc14 = bdInformes.GrabacionBD(StringPool.DecodeString(32146) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            ' Some of these calls discard the value GrabacionBD returns; the statement is written
            ' all the same.
            bdInformes.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            Desc15 = bdInformes.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            Desc16 = bdInformes.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            Desc17 = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32579)) & StringPool.DecodeString(1098))
            Desc18 = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32673)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32761)) & StringPool.DecodeString(1098))
            Desc19 = bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32871)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32975)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(33020) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33077)) & StringPool.DecodeString(1098))
            Desc20 = bdInformes.GrabacionBD(StringPool.DecodeString(33134) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33191)) & StringPool.DecodeString(1098))
            Desc21 = bdInformes.GrabacionBD(StringPool.DecodeString(33242) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33299)) & StringPool.DecodeString(1098))
            ' These two statements also append a separator and Desde or Hasta in ToShortDateString
            ' form after the looked-up value.
            Desc22 = bdInformes.GrabacionBD(StringPool.DecodeString(33340) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString & StringPool.DecodeString(1098))
            Desc23 = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(173389)) & StringPool.DecodeString(1098))
            Desc24 = bdInformes.GrabacionBD(StringPool.DecodeString(173448) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(70338)) & StringPool.DecodeString(1098))
            ' The last looked-up value closes the run; no further statement follows.
            Desc25 = bdInformes.GrabacionBD(StringPool.DecodeString(126634) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(82141)) & StringPool.DecodeString(1098))
        End If
    End Sub


End Class
