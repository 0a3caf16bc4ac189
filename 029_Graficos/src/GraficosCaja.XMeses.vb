' Builds the data table behind a monthly cash chart and saves it through an OleDb adapter. It
' loads the target table, adds two seed rows for each month step from StartDate, then appends rows
' from a series of queries over StartDate to EndDate. Each row holds an amount, a month label and
' a year label. IncludeImportedRows, Comparado and FullList decide which queries run, first
' against an external file and then against the main database. StartDate, EndDate, DateFormat and
' the connections must be set before GenerateReport runs; one Da.Update call at the end inserts
' every added row, and two log writes follow.
Imports System.Data.OleDb
Imports System.IO
Imports Reporting
Imports Utilidades

Partial Public Class GraficosCaja

    Private Sub GenerateReport()

        ' Sql is reused for every query below, and each assignment replaces the whole statement
        ' text.
        Dim Sql As String = ""

        ' Runs through WriteConnection before the adapter fills Dt, so any change this statement
        ' makes to the target data is already in place when the table is read.
        WriteConnection.GrabacionBD(StringTable.Get(487))

        ' Drd gets a new reader for each query, and each While loop reads it to the end before the
        ' next assignment replaces it.
        Dim Drd As DataTableReader
        Dim Dt As New DataTable
        ' The select text and SecondaryConnection fix the columns of Dt; the three column names
        ' used on every row below must exist in that result.
        Dim Da As New OleDbDataAdapter(StringTable.Get(532), ReportQueries.SecondaryConnection)
        Dim Da_Cmd As New OleDbCommandBuilder(Da)

        ' Assigning the generated insert command explicitly makes Da.Update send every Added row
        ' through it; the Boolean argument of GetInsertCommand chooses whether parameter names
        ' come from column names.
        Da.InsertCommand = Da_Cmd.GetInsertCommand(CBool(NumberTable.Get(15496)))
        ' Fill loads the existing rows as Unchanged, so the final Update inserts only the rows
        ' this method adds.
        Da.Fill(Dt)

        ' Mes walks forward from StartDate one step per iteration and is used only to label the
        ' seed rows.
        Dim Mes As Date = StartDate
        Dim Dr As DataRow
        ' Date.Compare gives a negative, zero or positive result, the If maps it to 1 or 0 against
        ' a table threshold, and the loop runs while that flag equals a second table value; if the
        ' condition fails at once, no seed rows are added.
        While If(Date.Compare(Mes, EndDate) > NumberTable.Get(15516), 1, 0) = NumberTable.Get(15520)

            ' Every iteration adds a pair of rows with the same month label and a fixed amount
            ' from NumberTable; the first is tagged with EndDate's year and the second with a
            ' shifted year.
            Dr = Dt.NewRow
            Dr(StringTable.Get(1760)) = NumberTable.Get(15500)
            ' Seed rows build their month label with Format and a pattern, whereas every query row
            ' below uses ReportQueries.FormatMonthName on a month number; the two labels come from
            ' different routines.
            Dr(StringTable.Get(1802)) = Format(Mes, StringTable.Get(48923))
            Dr(StringTable.Get(1844)) = EndDate.Year.ToString
            Dt.Rows.Add(Dr)

            Dr = Dt.NewRow
            Dr(StringTable.Get(1760)) = NumberTable.Get(15504)
            Dr(StringTable.Get(1802)) = Format(Mes, StringTable.Get(48923))
            ' The second seed row's year label is EndDate moved by a table offset of years, taken
            ' after AddYears so the year is read from the shifted date.
            Dr(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(15508)).Year.ToString
            Dt.Rows.Add(Dr)

            ' Moving Mes is the only thing that can end the loop, so the month step from
            ' NumberTable must move Mes toward EndDate for the loop to stop.
            Mes = Mes.AddMonths(NumberTable.Get(15512))
        End While

        ' Entran los datos de la caja del año actual y del anterior
        Dim ModeloCaja As String
        Dim Cn As ConexionBD
        Dim Conexion As OleDbConnection
        Dim CadenaConexion As String
        ' The imported-file block runs only when IncludeImportedRows is set and the file exists;
        ' otherwise it is skipped with no error and only main-database rows are added.
        If IncludeImportedRows Then

            ModeloCaja = StringTable.Get(577)
            ' The path is plain concatenation of StartupPath, a fixed fragment and ModeloCaja,
            ' with no separator added by the code.
            If File.Exists(Application.StartupPath & StringTable.Get(592) & ModeloCaja) Then

                ' The connection string wraps the same full file path between a fixed prefix and
                ' suffix.
                CadenaConexion = StringTable.Get(607) & Application.StartupPath & StringTable.Get(592) & ModeloCaja & StringTable.Get(700)
                Conexion = New OleDbConnection(CadenaConexion)
                ' The Finally disposes the connection even if a query throws, but with no Catch
                ' the exception leaves GenerateReport, so Da.Update never runs and nothing is
                ' inserted.
                Try

                ' The connection is opened only when its state matches the table value.
                If Conexion.State = NumberTable.Get(15548) Then Conexion.Open()
                ' Every imported-file query below goes through Cn, which wraps this single opened
                ' connection.
                Cn = New ConexionBD(Conexion)

                ' Dates are written into the SQL text with DateFormat between fixed fragments, so
                ' DateFormat must yield a form the file's query engine accepts.
                Sql = StringTable.Get(53945) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(54417)
                Drd = Cn.ConsultaBD_DataTableReader(Sql)
                While Drd.Read
                    Dim Dr2 As DataRow = Dt.NewRow
                    ' The inner FormatNumber turns the raw value into a string with StoredNumber
                    ' decimals and the outer one formats that string again with the same digits;
                    ' the string is then converted by the DataRow to the amount column's type.
                    Dr2(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                            CType(NumberTable.Get(15576), TriState), CType(NumberTable.Get(15580), TriState), CType(NumberTable.Get(15584), TriState)),
                            ReportQueries.StoredNumber, CType(NumberTable.Get(15588), TriState), CType(NumberTable.Get(15592), TriState), CType(NumberTable.Get(15596), TriState))
                    ' CInt requires a numeric month value in the reader, and a null or text value
                    ' throws here and aborts the whole report.
                    Dr2(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                    ' Current-period rows take EndDate's year as their label even when StartDate
                    ' falls in an earlier year.
                    Dr2(StringTable.Get(1844)) = EndDate.Year.ToString
                    Dt.Rows.Add(Dr2)
                End While

                ' With Comparado set, a separate statement runs over both dates shifted by
                ' AddYears, and its rows get the shifted EndDate year as their label.
                If Comparado Then

                    Sql = StringTable.Get(54491) & Format(StartDate.AddYears(NumberTable.Get(15612)), DateFormat) & StringTable.Get(51646) &
                          Format(EndDate.AddYears(NumberTable.Get(15624)), DateFormat) & StringTable.Get(54417)
                    Drd = Cn.ConsultaBD_DataTableReader(Sql)
                    While Drd.Read
                        Dim Dr3 As DataRow = Dt.NewRow
                        Dr3(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                                CType(NumberTable.Get(15632), TriState), CType(NumberTable.Get(15636), TriState), CType(NumberTable.Get(15640), TriState)),
                                ReportQueries.StoredNumber, CType(NumberTable.Get(15644), TriState), CType(NumberTable.Get(15648), TriState), CType(NumberTable.Get(15652), TriState))
                        Dr3(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                        Dr3(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(15656)).Year.ToString
                        Dt.Rows.Add(Dr3)
                    End While

                End If

                ' FullList adds one more query, with its own comparison variant, using the same
                ' date range and labelling rules as the first pair.
                If FullList Then

                    Sql = StringTable.Get(54961) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(54417)
                    Drd = Cn.ConsultaBD_DataTableReader(Sql)
                    While Drd.Read
                        Dim Dr4 As DataRow = Dt.NewRow
                        Dr4(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                                CType(NumberTable.Get(15684), TriState), CType(NumberTable.Get(15688), TriState), CType(NumberTable.Get(15692), TriState)),
                                ReportQueries.StoredNumber, CType(NumberTable.Get(15696), TriState), CType(NumberTable.Get(15700), TriState), CType(NumberTable.Get(15704), TriState))
                        Dr4(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                        Dr4(StringTable.Get(1844)) = EndDate.Year.ToString
                        Dt.Rows.Add(Dr4)
                    End While

                    If Comparado Then

                        Sql = StringTable.Get(55761) & Format(StartDate.AddYears(NumberTable.Get(15720)), DateFormat) & StringTable.Get(51646) &
                              Format(EndDate.AddYears(NumberTable.Get(15732)), DateFormat) & StringTable.Get(54417)
                        Drd = Cn.ConsultaBD_DataTableReader(Sql)
                        While Drd.Read
                            Dim Dr5 As DataRow = Dt.NewRow
                            Dr5(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                                    CType(NumberTable.Get(15740), TriState), CType(NumberTable.Get(15744), TriState), CType(NumberTable.Get(15748), TriState)),
                                    ReportQueries.StoredNumber, CType(NumberTable.Get(15752), TriState), CType(NumberTable.Get(15756), TriState), CType(NumberTable.Get(15760), TriState))
                            Dr5(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                            Dr5(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(15764)).Year.ToString
                            Dt.Rows.Add(Dr5)
                        End While

                    End If

                End If

                ' This statement prefix serves both the current and the comparison query; only the
                ' dates in the range change.
                Sql = StringTable.Get(56561) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(54417)
                Drd = Cn.ConsultaBD_DataTableReader(Sql)
                While Drd.Read
                    Dim Dr6 As DataRow = Dt.NewRow
                    ' This amount is formatted once, parsed with CDbl and stored negated, so a
                    ' formatted value of 30 is saved as -30.
                    Dr6(StringTable.Get(1760)) = -CDbl(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                            CType(NumberTable.Get(15792), TriState), CType(NumberTable.Get(15796), TriState), CType(NumberTable.Get(15800), TriState)))
                    Dr6(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                    Dr6(StringTable.Get(1844)) = EndDate.Year.ToString
                    Dt.Rows.Add(Dr6)
                End While

                ' The comparison run of the negated series uses the same statement text with both
                ' dates shifted by years.
                If Comparado Then

                    Sql = StringTable.Get(56561) & Format(StartDate.AddYears(NumberTable.Get(15816)), DateFormat) & StringTable.Get(51646) &
                          Format(EndDate.AddYears(NumberTable.Get(15828)), DateFormat) & StringTable.Get(54417)
                    Drd = Cn.ConsultaBD_DataTableReader(Sql)
                    While Drd.Read
                        Dim Dr7 As DataRow = Dt.NewRow
                        Dr7(StringTable.Get(1760)) = -CDbl(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                                CType(NumberTable.Get(15836), TriState), CType(NumberTable.Get(15840), TriState), CType(NumberTable.Get(15844), TriState)))
                        Dr7(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                        Dr7(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(15848)).Year.ToString
                        Dt.Rows.Add(Dr7)
                    End While

                End If

                ' This query reads its amount from a different column and ends with a different
                ' suffix; the value is formatted once and stored as a string without negation.
                Sql = StringTable.Get(57003) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(57195)
                Drd = Cn.ConsultaBD_DataTableReader(Sql)
                While Drd.Read
                    Dim Dr8 As DataRow = Dt.NewRow
                    Dr8(StringTable.Get(1760)) = FormatNumber(Drd(StringTable.Get(31949)), ReportQueries.StoredNumber,
                            CType(NumberTable.Get(15876), TriState), CType(NumberTable.Get(15880), TriState), CType(NumberTable.Get(15884), TriState))
                    Dr8(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                    Dr8(StringTable.Get(1844)) = EndDate.Year.ToString
                    Dt.Rows.Add(Dr8)
                End While

                If Comparado Then

                    Sql = StringTable.Get(57003) & Format(StartDate.AddYears(NumberTable.Get(15900)), DateFormat) & StringTable.Get(51646) &
                          Format(EndDate.AddYears(NumberTable.Get(15912)), DateFormat) & StringTable.Get(57195)
                    Drd = Cn.ConsultaBD_DataTableReader(Sql)
                    While Drd.Read
                        Dim Dr9 As DataRow = Dt.NewRow
                        Dr9(StringTable.Get(1760)) = FormatNumber(Drd(StringTable.Get(31949)), ReportQueries.StoredNumber,
                                CType(NumberTable.Get(15920), TriState), CType(NumberTable.Get(15924), TriState), CType(NumberTable.Get(15928), TriState))
                        Dr9(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                        Dr9(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(15932)).Year.ToString
                        Dt.Rows.Add(Dr9)
                    End While

                End If
                Finally
                    ' Disposing closes the imported-file connection whether the queries succeeded
                    ' or threw.
                    Conexion.Dispose()
                End Try

            End If

        End If

        ' The main database gets the same first query through QueryConnection, so rows from both
        ' sources can share the same month and year labels in Dt.
        Sql = StringTable.Get(53945) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(54417)
        Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
        While Drd.Read
            Dim Dr10 As DataRow = Dt.NewRow
            Dr10(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                    CType(NumberTable.Get(15960), TriState), CType(NumberTable.Get(15964), TriState), CType(NumberTable.Get(15968), TriState)),
                    ReportQueries.StoredNumber, CType(NumberTable.Get(15972), TriState), CType(NumberTable.Get(15976), TriState), CType(NumberTable.Get(15980), TriState))
            Dr10(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
            Dr10(StringTable.Get(1844)) = EndDate.Year.ToString
            Dt.Rows.Add(Dr10)
        End While

        If Comparado Then

            ' Comparison rows from the main database use the same shifted ranges and year label as
            ' the imported block.
            Sql = StringTable.Get(54491) & Format(StartDate.AddYears(NumberTable.Get(15996)), DateFormat) & StringTable.Get(51646) &
                  Format(EndDate.AddYears(NumberTable.Get(16008)), DateFormat) & StringTable.Get(54417)
            Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
            While Drd.Read
                Dim Dr11 As DataRow = Dt.NewRow
                Dr11(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                        CType(NumberTable.Get(16016), TriState), CType(NumberTable.Get(16020), TriState), CType(NumberTable.Get(16024), TriState)),
                        ReportQueries.StoredNumber, CType(NumberTable.Get(16028), TriState), CType(NumberTable.Get(16032), TriState), CType(NumberTable.Get(16036), TriState))
                Dr11(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                Dr11(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(16040)).Year.ToString
                Dt.Rows.Add(Dr11)
            End While

        End If

        ' This pair of statements, with a different prefix for the comparison run, has no
        ' counterpart in the imported-file block; it runs only against the main database.
        Sql = StringTable.Get(57242) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(54417)
        Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
        While Drd.Read
            Dim Dr12 As DataRow = Dt.NewRow
            Dr12(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                    CType(NumberTable.Get(16068), TriState), CType(NumberTable.Get(16072), TriState), CType(NumberTable.Get(16076), TriState)),
                    ReportQueries.StoredNumber, CType(NumberTable.Get(16080), TriState), CType(NumberTable.Get(16084), TriState), CType(NumberTable.Get(16088), TriState))
            Dr12(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
            Dr12(StringTable.Get(1844)) = EndDate.Year.ToString
            Dt.Rows.Add(Dr12)
        End While

        If Comparado Then

            Sql = StringTable.Get(57738) & Format(StartDate.AddYears(NumberTable.Get(16104)), DateFormat) & StringTable.Get(51646) &
                  Format(EndDate.AddYears(NumberTable.Get(16116)), DateFormat) & StringTable.Get(54417)
            Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
            While Drd.Read
                Dim Dr13 As DataRow = Dt.NewRow
                Dr13(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                        CType(NumberTable.Get(16124), TriState), CType(NumberTable.Get(16128), TriState), CType(NumberTable.Get(16132), TriState)),
                        ReportQueries.StoredNumber, CType(NumberTable.Get(16136), TriState), CType(NumberTable.Get(16140), TriState), CType(NumberTable.Get(16144), TriState))
                Dr13(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                Dr13(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(16148)).Year.ToString
                Dt.Rows.Add(Dr13)
            End While

        End If

        ' The FullList pair mirrors the one in the imported block, but it reads through
        ' QueryConnection.
        If FullList Then

            Sql = StringTable.Get(54961) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(54417)
            Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
            While Drd.Read
                Dim Dr14 As DataRow = Dt.NewRow
                Dr14(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                        CType(NumberTable.Get(16176), TriState), CType(NumberTable.Get(16180), TriState), CType(NumberTable.Get(16184), TriState)),
                        ReportQueries.StoredNumber, CType(NumberTable.Get(16188), TriState), CType(NumberTable.Get(16192), TriState), CType(NumberTable.Get(16196), TriState))
                Dr14(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                Dr14(StringTable.Get(1844)) = EndDate.Year.ToString
                Dt.Rows.Add(Dr14)
            End While

            If Comparado Then

                Sql = StringTable.Get(55761) & Format(StartDate.AddYears(NumberTable.Get(16212)), DateFormat) & StringTable.Get(51646) &
                      Format(EndDate.AddYears(NumberTable.Get(16224)), DateFormat) & StringTable.Get(54417)
                Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
                While Drd.Read
                    Dim Dr15 As DataRow = Dt.NewRow
                    Dr15(StringTable.Get(1760)) = FormatNumber(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                            CType(NumberTable.Get(16232), TriState), CType(NumberTable.Get(16236), TriState), CType(NumberTable.Get(16240), TriState)),
                            ReportQueries.StoredNumber, CType(NumberTable.Get(16244), TriState), CType(NumberTable.Get(16248), TriState), CType(NumberTable.Get(16252), TriState))
                    Dr15(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                    Dr15(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(16256)).Year.ToString
                    Dt.Rows.Add(Dr15)
                End While

            End If

        End If

        ' Like the imported-file version, these amounts are parsed with CDbl and stored negated.
        Sql = StringTable.Get(56561) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(54417)
        Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
        While Drd.Read
            Dim Dr16 As DataRow = Dt.NewRow
            Dr16(StringTable.Get(1760)) = -CDbl(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                    CType(NumberTable.Get(16284), TriState), CType(NumberTable.Get(16288), TriState), CType(NumberTable.Get(16292), TriState)))
            Dr16(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
            Dr16(StringTable.Get(1844)) = EndDate.Year.ToString
            Dt.Rows.Add(Dr16)
        End While

        If Comparado Then

            Sql = StringTable.Get(56561) & Format(StartDate.AddYears(NumberTable.Get(16308)), DateFormat) & StringTable.Get(51646) &
                  Format(EndDate.AddYears(NumberTable.Get(16320)), DateFormat) & StringTable.Get(54417)
            Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
            While Drd.Read
                Dim Dr17 As DataRow = Dt.NewRow
                Dr17(StringTable.Get(1760)) = -CDbl(FormatNumber(Drd(StringTable.Get(1779)), ReportQueries.StoredNumber,
                        CType(NumberTable.Get(16328), TriState), CType(NumberTable.Get(16332), TriState), CType(NumberTable.Get(16336), TriState)))
                Dr17(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                Dr17(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(16340)).Year.ToString
                Dt.Rows.Add(Dr17)
            End While

        End If

        ' This pair reads the alternate amount column with the alternate suffix, formatted once
        ' and not negated.
        Sql = StringTable.Get(57003) & Format(StartDate, DateFormat) & StringTable.Get(51646) & Format(EndDate, DateFormat) & StringTable.Get(57195)
        Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
        While Drd.Read
            Dim Dr18 As DataRow = Dt.NewRow
            Dr18(StringTable.Get(1760)) = FormatNumber(Drd(StringTable.Get(31949)), ReportQueries.StoredNumber,
                    CType(NumberTable.Get(16368), TriState), CType(NumberTable.Get(16372), TriState), CType(NumberTable.Get(16376), TriState))
            Dr18(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
            Dr18(StringTable.Get(1844)) = EndDate.Year.ToString
            Dt.Rows.Add(Dr18)
        End While

        If Comparado Then

            Sql = StringTable.Get(57003) & Format(StartDate.AddYears(NumberTable.Get(16392)), DateFormat) & StringTable.Get(51646) &
                  Format(EndDate.AddYears(NumberTable.Get(16404)), DateFormat) & StringTable.Get(57195)
            Drd = QueryConnection.ConsultaBD_DataTableReader(Sql)
            While Drd.Read
                Dim Dr19 As DataRow = Dt.NewRow
                Dr19(StringTable.Get(1760)) = FormatNumber(Drd(StringTable.Get(31949)), ReportQueries.StoredNumber,
                        CType(NumberTable.Get(16412), TriState), CType(NumberTable.Get(16416), TriState), CType(NumberTable.Get(16420), TriState))
                Dr19(StringTable.Get(1802)) = ReportQueries.FormatMonthName(CInt(Drd(StringTable.Get(54474))))
                Dr19(StringTable.Get(1844)) = EndDate.AddYears(NumberTable.Get(16424)).Year.ToString
                Dt.Rows.Add(Dr19)
            End While

        End If

        ' One Update call sends every added row, seed rows included, through the insert command
        ' assigned before Fill.
        Da.Update(Dt)

        ' Single quotes in NombreTienda are doubled so a quote in the name does not end the SQL
        ' string literal; the dates use ToShortDateString, so their text follows the current
        ' culture.
        WriteConnection.GrabacionBD(StringTable.Get(6165) & Replace(NombreTienda, "'", "''") & StringTable.Get(6226) & StartDate.ToShortDateString &
                                    StringTable.Get(6291) & EndDate.ToShortDateString & StringTable.Get(53734) & StartDate.ToShortDateString &
                                    StringTable.Get(53801) & EndDate.ToShortDateString & StringTable.Get(39354))

        ' This final entry includes Titulo and is written last, after the summary entry.
        WriteConnection.GrabacionBD(StringTable.Get(6359) & Titulo & StringTable.Get(58232))

    End Sub
End Class
