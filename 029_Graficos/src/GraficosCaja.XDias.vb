' Builds chart rows for a date range in three steps: it loads a table through an OleDb adapter,
' appends rows to it, and writes those appended rows back with the adapter's generated insert
' command. It first seeds two rows per day between StartDate and EndDate. It then appends rows
' read from a series of concatenated SQL queries, optionally from a separate file database next to
' the executable, and always through QueryConnection. Every row gets a value, a date and a year
' string: EndDate.Year marks the main range, and a shifted year marks the Comparado reruns, whose
' query bounds are shifted by configured year counts. After the update, two more statements run
' through WriteConnection.
Imports System.Data.OleDb
Imports Reporting

Partial Public Class GraficosCaja

    Private Sub GenerateChartData()
        Dim sSql As String = ""


        ' Runs one write statement before any table is built or filled; its return value is
        ' discarded.
        WriteConnection.GrabacionBD(StringTable.GetString(487))


        Dim dtHistoria As DataTable
        Dim dtrHistoria As DataTableReader
        dtHistoria = New DataTable
        ' The command builder derives its insert statement from this select's schema, so every
        ' column set on the new rows below must be a column that this select returns.
        Dim da As New OleDbDataAdapter(StringTable.GetString(532), ReportQueries.SecondaryConnection)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        ' GetInsertCommand takes a flag that chooses whether parameters are named after columns.
        ' The generated command is what da.Update at the end uses for every row added here.
        da.InsertCommand = cb.GetInsertCommand(NumberTable.GetInteger(14644) <> 0)
        ' Fill loads the existing rows as Unchanged, so the final Update does not send them again.
        ' Only rows added later in this method reach the insert command.
        Dim filasHistoria As Integer = da.Fill(dtHistoria)
        Dim durHistoria As DataRow

        ' Round-tripping both bounds through Format and CDate keeps only what that format
        ' preserves. The day loop then compares values normalized the same way.
        EndDate = CDate(Format(EndDate, StringTable.GetString(12075)))
        StartDate = CDate(Format(StartDate, StringTable.GetString(12075)))

        Dim fDesde As Date = CDate(Format(StartDate, StringTable.GetString(12075)))

        ' The comparison result is mapped to 1 or 0 and checked against a table value. Each pass
        ' moves fDesde forward by a fixed step, so the loop ends once the mapped result stops
        ' matching.
        Do While If(Date.Compare(fDesde, EndDate) > NumberTable.GetInteger(14668), 1, 0) = NumberTable.GetInteger(14672)
            ' Each pass adds exactly two seed rows for the same date, so N passes leave 2N seed
            ' rows. The two rows differ only in their value and year columns.
            durHistoria = dtHistoria.NewRow
            durHistoria.Item(StringTable.GetString(1760)) = NumberTable.GetInteger(14648)
            durHistoria.Item(StringTable.GetString(51199)) = fDesde.ToShortDateString
            ' The year column is how the chart tells series apart: seed rows for the main range
            ' carry EndDate.Year.
            durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
            dtHistoria.Rows.Add(durHistoria)

            durHistoria = dtHistoria.NewRow
            durHistoria.Item(StringTable.GetString(1760)) = NumberTable.GetInteger(14652)
            durHistoria.Item(StringTable.GetString(51199)) = fDesde.ToShortDateString
            ' The second seed row carries EndDate's year shifted by a table count, matching the
            ' tag that the Comparado query blocks use below.
            durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(14656)).Year.ToString
            dtHistoria.Rows.Add(durHistoria)

            ' Adding the step and then re-normalizing keeps fDesde in the same form as EndDate.
            ' Otherwise any leftover part of the date could change the comparison in the loop
            ' condition.
            fDesde = fDesde.AddDays(NumberTable.GetDouble(14660))
            fDesde = CDate(Format(fDesde, StringTable.GetString(12075)))
        Loop

        ' The imported block reads from a database file under Application.StartupPath. If the file
        ' is absent, the whole block is skipped without error, and only the QueryConnection
        ' queries below contribute rows.
        If IncludeImportedRows Then

            Dim rutaImagen As String
            Dim Cn As Utilidades.ConexionBD
            Dim cnBD As OleDbConnection
            Dim cadenaConexion As String

            rutaImagen = StringTable.GetString(577)
            If IO.File.Exists(Application.StartupPath & StringTable.GetString(592) & rutaImagen) Then
                ' The connection string is built by concatenating a prefix, the full file path and
                ' a suffix. A path that contains characters the provider treats specially would
                ' change its meaning.
                cadenaConexion = StringTable.GetString(607) & Application.StartupPath & StringTable.GetString(592) & rutaImagen & StringTable.GetString(700)
                cnBD = New OleDbConnection(cadenaConexion)
                ' The Finally block disposes cnBD even when a query throws. The exception still
                ' leaves the method, and da.Update never runs.
                Try

                ' The connection is opened only when its state equals the table value, so a
                ' connection already in another state is used as it is.
                If CInt(cnBD.State) = NumberTable.GetInteger(14700) Then
                    cnBD.Open()
                End If
                ' Every query in this block goes through Cn, which wraps the single opened
                ' connection.
                Cn = New Utilidades.ConexionBD(cnBD)

                ' Dates are spliced into the SQL text through DateFormat, so that format must
                ' produce literals the file database accepts for the range comparison.
                sSql = StringTable.GetString(51212) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(51661)

                dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                While dtrHistoria.Read()
                    durHistoria = dtHistoria.NewRow
                    ' FormatNumber returns a string rounded to ReportQueries.StoredNumber digits,
                    ' and the three TriState arguments come from the table. The column converts
                    ' the string on assignment, so the formatting must parse back into that
                    ' column's type.
                    durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(14728), TriState), CType(NumberTable.GetInteger(14732), TriState), CType(NumberTable.GetInteger(14736), TriState))
                    durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                    ' Imported rows for the main range share the EndDate.Year tag with the seed
                    ' rows, so both land in the same series.
                    durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
                    dtHistoria.Rows.Add(durHistoria)
                End While

                ' The comparison rerun shifts each bound by its own table count. Its rows are
                ' tagged with EndDate shifted by a third count, so the tag and the queried range
                ' can differ if those entries differ.
                If Comparado Then

                    sSql = StringTable.GetString(51212) & Format(StartDate.AddYears(NumberTable.GetInteger(14752)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(14764)), DateFormat) & StringTable.GetString(51661)

                    dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                    While dtrHistoria.Read()
                        durHistoria = dtHistoria.NewRow
                        durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(14772), TriState), CType(NumberTable.GetInteger(14776), TriState), CType(NumberTable.GetInteger(14780), TriState))
                        durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                        durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(14784)).Year.ToString
                        dtHistoria.Rows.Add(durHistoria)
                    End While

                End If

                ' FullList adds a second query text over the same range, and it follows the same
                ' current and Comparado pattern.
                If FullList Then

                    sSql = StringTable.GetString(51704) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(51661)

                    dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                    While dtrHistoria.Read()
                        durHistoria = dtHistoria.NewRow
                        durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(14812), TriState), CType(NumberTable.GetInteger(14816), TriState), CType(NumberTable.GetInteger(14820), TriState))
                        durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                        durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
                        dtHistoria.Rows.Add(durHistoria)
                    End While

                    If Comparado Then

                        sSql = StringTable.GetString(51704) & Format(StartDate.AddYears(NumberTable.GetInteger(14836)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(14848)), DateFormat) & StringTable.GetString(51661)

                        dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                        While dtrHistoria.Read()
                            durHistoria = dtHistoria.NewRow
                            durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(14856), TriState), CType(NumberTable.GetInteger(14860), TriState), CType(NumberTable.GetInteger(14864), TriState))
                            durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                            durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(14868)).Year.ToString
                            dtHistoria.Rows.Add(durHistoria)
                        End While

                    End If

                End If

                ' This query's values are negated. FormatNumber yields a string, so CDbl parses it
                ' back before the sign flips, and the parse depends on the current culture
                ' matching the formatting.
                sSql = StringTable.GetString(52468) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(51661)

                dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                While dtrHistoria.Read()
                    durHistoria = dtHistoria.NewRow
                    durHistoria.Item(StringTable.GetString(1760)) = -CDbl(FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(14896), TriState), CType(NumberTable.GetInteger(14900), TriState), CType(NumberTable.GetInteger(14904), TriState)))
                    durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                    durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
                    dtHistoria.Rows.Add(durHistoria)
                End While

                dtrHistoria.Close()

                If Comparado Then

                    sSql = StringTable.GetString(52468) & Format(StartDate.AddYears(NumberTable.GetInteger(14920)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(14932)), DateFormat) & StringTable.GetString(51661)

                    dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                    While dtrHistoria.Read()
                        durHistoria = dtHistoria.NewRow
                        durHistoria.Item(StringTable.GetString(1760)) = -CDbl(FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(14940), TriState), CType(NumberTable.GetInteger(14944), TriState), CType(NumberTable.GetInteger(14948), TriState)))
                        durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                        durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(14952)).Year.ToString
                        dtHistoria.Rows.Add(durHistoria)
                    End While

                End If

                ' This query ends with a different suffix and fills the value and date from other
                ' result columns without FormatNumber, so those columns are stored exactly as
                ' read.
                sSql = StringTable.GetString(52874) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(53030)

                dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                While dtrHistoria.Read()
                    durHistoria = dtHistoria.NewRow
                    durHistoria.Item(StringTable.GetString(1760)) = dtrHistoria(StringTable.GetString(31949))
                    ' Each row takes its date from the query, not from fDesde, which holds the
                    ' value that ended the day loop.
                    durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(53723))
                    durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString()
                    dtHistoria.Rows.Add(durHistoria)
                End While

                If Comparado Then

                    ' Same shifted-range pattern as the other Comparado blocks, applied to the
                    ' query text that reads raw values.
                    sSql = StringTable.GetString(52874) & Format(StartDate.AddYears(NumberTable.GetInteger(14992)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(15004)), DateFormat) & StringTable.GetString(53030)

                    dtrHistoria = Cn.ConsultaBD_DataTableReader(sSql)

                    While dtrHistoria.Read()
                        durHistoria = dtHistoria.NewRow
                        durHistoria.Item(StringTable.GetString(1760)) = dtrHistoria(StringTable.GetString(31949))
                        durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(53723))
                        durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(15012)).Year.ToString()
                        dtHistoria.Rows.Add(durHistoria)
                    End While

                End If

                Finally
                    ' Disposing cnBD ends the block's database work. Cn was built on this
                    ' connection and is not used again.
                    cnBD.Dispose()
                End Try

            End If

        End If

        ' From here on, every query goes through QueryConnection and runs whether or not the
        ' imported block ran. This first one uses the same query text as the imported block's
        ' first query, so both sources contribute rows for the same range.
        sSql = StringTable.GetString(51212) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(51661)

        dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

        While dtrHistoria.Read()
            durHistoria = dtHistoria.NewRow
            durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15040), TriState), CType(NumberTable.GetInteger(15044), TriState), CType(NumberTable.GetInteger(15048), TriState))
            durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
            durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
            dtHistoria.Rows.Add(durHistoria)
        End While

        If Comparado Then

            sSql = StringTable.GetString(51212) & Format(StartDate.AddYears(NumberTable.GetInteger(15064)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(15076)), DateFormat) & StringTable.GetString(51661)

            dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

            While dtrHistoria.Read()
                durHistoria = dtHistoria.NewRow
                durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15084), TriState), CType(NumberTable.GetInteger(15088), TriState), CType(NumberTable.GetInteger(15092), TriState))
                durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(15096)).Year.ToString
                dtHistoria.Rows.Add(durHistoria)
            End While

        End If

        ' This query prefix appears only in the QueryConnection path, with no imported
        ' counterpart.
        sSql = StringTable.GetString(53063) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(51661)

        dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

        While dtrHistoria.Read()
            durHistoria = dtHistoria.NewRow
            durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15124), TriState), CType(NumberTable.GetInteger(15128), TriState), CType(NumberTable.GetInteger(15132), TriState))
            durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
            durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
            dtHistoria.Rows.Add(durHistoria)
        End While

        If Comparado Then

            sSql = StringTable.GetString(53063) & Format(StartDate.AddYears(NumberTable.GetInteger(15148)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(15160)), DateFormat) & StringTable.GetString(51661)

            dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

            While dtrHistoria.Read()
                durHistoria = dtHistoria.NewRow
                durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15168), TriState), CType(NumberTable.GetInteger(15172), TriState), CType(NumberTable.GetInteger(15176), TriState))
                durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(15180)).Year.ToString
                dtHistoria.Rows.Add(durHistoria)
            End While

        End If

        ' FullList has the same effect here as in the imported block, but reads from
        ' QueryConnection.
        If FullList Then

            sSql = StringTable.GetString(51704) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(51661)

            dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

            While dtrHistoria.Read()
                durHistoria = dtHistoria.NewRow
                durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15208), TriState), CType(NumberTable.GetInteger(15212), TriState), CType(NumberTable.GetInteger(15216), TriState))
                durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
                dtHistoria.Rows.Add(durHistoria)
            End While

            If Comparado Then

                sSql = StringTable.GetString(51704) & Format(StartDate.AddYears(NumberTable.GetInteger(15232)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(15244)), DateFormat) & StringTable.GetString(51661)

                dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

                While dtrHistoria.Read()
                    durHistoria = dtHistoria.NewRow
                    durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15252), TriState), CType(NumberTable.GetInteger(15256), TriState), CType(NumberTable.GetInteger(15260), TriState))
                    durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                    durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(15264)).Year.ToString
                    dtHistoria.Rows.Add(durHistoria)
                End While

            End If

        End If

        ' Same prefix as the negated imported query, but with its own suffix. Its values are also
        ' negated.
        sSql = StringTable.GetString(52468) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(53521)

        dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

        While dtrHistoria.Read()
            durHistoria = dtHistoria.NewRow
            durHistoria.Item(StringTable.GetString(1760)) = -CDbl(FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15292), TriState), CType(NumberTable.GetInteger(15296), TriState), CType(NumberTable.GetInteger(15300), TriState)))
            durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
            durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
            dtHistoria.Rows.Add(durHistoria)
        End While

        dtrHistoria.Close()

        ' Same prefix again with a third suffix. These values are stored without negation, and
        ' this query has no Comparado rerun.
        sSql = StringTable.GetString(52468) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(53622)

        dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

        While dtrHistoria.Read()
            durHistoria = dtHistoria.NewRow
            durHistoria.Item(StringTable.GetString(1760)) = FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15328), TriState), CType(NumberTable.GetInteger(15332), TriState), CType(NumberTable.GetInteger(15336), TriState))
            durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
            durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString
            dtHistoria.Rows.Add(durHistoria)
        End While

        dtrHistoria.Close()

        If Comparado Then

            ' The Comparado rerun uses the general suffix rather than either suffix used above,
            ' and it negates its values.
            sSql = StringTable.GetString(52468) & Format(StartDate.AddYears(NumberTable.GetInteger(15352)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(15364)), DateFormat) & StringTable.GetString(51661)

            dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

            While dtrHistoria.Read()
                durHistoria = dtHistoria.NewRow
                durHistoria.Item(StringTable.GetString(1760)) = -CDbl(FormatNumber(dtrHistoria(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetInteger(15372), TriState), CType(NumberTable.GetInteger(15376), TriState), CType(NumberTable.GetInteger(15380), TriState)))
                durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(7488))
                durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(15384)).Year.ToString
                dtHistoria.Rows.Add(durHistoria)
            End While

        End If

        ' This mirrors the imported block's raw-value query on QueryConnection: value and date
        ' come straight from the reader.
        sSql = StringTable.GetString(52874) & Format(StartDate, DateFormat) & StringTable.GetString(51646) & Format(EndDate, DateFormat) & StringTable.GetString(53030)

        dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

        While dtrHistoria.Read()
            durHistoria = dtHistoria.NewRow
            durHistoria.Item(StringTable.GetString(1760)) = dtrHistoria(StringTable.GetString(31949))
            durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(53723))
            durHistoria.Item(StringTable.GetString(1844)) = EndDate.Year.ToString()
            dtHistoria.Rows.Add(durHistoria)
        End While

        If Comparado Then

            ' Shifted-range rerun of the raw-value query, tagged with EndDate shifted by its own
            ' table count.
            sSql = StringTable.GetString(52874) & Format(StartDate.AddYears(NumberTable.GetInteger(15424)), DateFormat) & StringTable.GetString(51646) & Format(EndDate.AddYears(NumberTable.GetInteger(15436)), DateFormat) & StringTable.GetString(53030)

            dtrHistoria = QueryConnection.ConsultaBD_DataTableReader(sSql)

            While dtrHistoria.Read()
                durHistoria = dtHistoria.NewRow
                durHistoria.Item(StringTable.GetString(1760)) = dtrHistoria(StringTable.GetString(31949))
                durHistoria.Item(StringTable.GetString(51199)) = dtrHistoria(StringTable.GetString(53723))
                durHistoria.Item(StringTable.GetString(1844)) = EndDate.AddYears(NumberTable.GetInteger(15444)).Year.ToString()
                dtHistoria.Rows.Add(durHistoria)
            End While

        End If

        ' Update sends every row in the Added state, which is every seed and query row built
        ' above, through the generated insert command. The return value is the number of rows
        ' written.
        Dim filasActualizadas As Integer = da.Update(dtHistoria)

        ' NombreTienda has its single quotes doubled before being spliced into the statement.
        ' StartDate and EndDate go in as ToShortDateString, each twice, so their text follows the
        ' current culture.
        Dim resultadoConsulta As Integer = WriteConnection.GrabacionBD(StringTable.GetString(6165) & Replace(NombreTienda, "'", "''") & StringTable.GetString(6226) & StartDate.ToShortDateString & StringTable.GetString(6291) & EndDate.ToShortDateString & StringTable.GetString(53734) & StartDate.ToShortDateString & StringTable.GetString(53801) & EndDate.ToShortDateString & StringTable.GetString(39354))

        ' Runs last, after the rows have been written, and splices Titulo into the statement text.
        Dim resultadoRegistro As Integer = WriteConnection.GrabacionBD(StringTable.GetString(6359) & Titulo & StringTable.GetString(53868))

    End Sub

End Class
