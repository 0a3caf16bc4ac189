' Builds and stores a month-by-month comparison of two years, Anyo1 and Anyo2, for a cash-balance
' chart. BuildReportAndSave first runs a write command, then loads an existing table through a
' data adapter. It appends seed rows for every month in a range and then rows from a series of
' per-year queries, optionally taken first from a second database file. The result is pushed back
' as inserts, and two closing writes record the store name, the date range and the title. Every
' row shares one shape: an amount column, a month-name column and a year column.
Imports System.IO
Imports System.Data.OleDb

Imports Utilidades
Imports Reporting

Partial Public Class GraficosCaja

#Region "Grabación balance de caja"

    ''' <summary>
    ''' Row order is fixed: seed rows, then rows from the optional second database, then rows from
    ''' QueryConnection. All of them go into the same DataTable before a single Update call.
    ''' </summary>
    Private Sub BuildReportAndSave()

        Dim sq As String = ""

        ' This write runs before the adapter fills the table, so any change it makes is already
        ' present in what Fill loads into tab.
        Dim Result As Integer = WriteConnection.GrabacionBD(StringTable.GetString(487))

        Dim dr As DataTableReader

        Dim tab As New DataTable

        ' The adapter is bound to ReportQueries.SecondaryConnection, not to WriteConnection or
        ' QueryConnection. The rows built here therefore land in whatever source that connection
        ' points to.
        Dim daDiarios As New OleDbDataAdapter(StringTable.GetString(532), ReportQueries.SecondaryConnection)
        Dim cbDiarios As New OleDbCommandBuilder(daDiarios)

        ' The command builder derives the INSERT from the adapter's select query. The Boolean
        ' passed in comes from comparing a table value with zero, and it decides whether parameter
        ' names follow column names.
        daDiarios.InsertCommand = cbDiarios.GetInsertCommand(NumberTable.GetNumber(16476) <> 0)

        ' Filling first gives tab the target schema, so the string column names used below must
        ' match the select's columns. Rows loaded here are Unchanged, so Update will not insert
        ' them again.
        Dim tabrows As Integer = daDiarios.Fill(tab)

        Dim mes As Integer = NumberTable.GetNumber(16480)
        mes = NumberTable.GetNumber(16484)
        ' Adds one seed row per month value for each year, whatever the queries later return. For
        ' each step, mes is turned into a month name by ReportQueries.FormatMonthName. The loop is
        ' Do…Loop While, so it runs at least once even if the start value is already above the
        ' limit.
        Do

            Dim nd As DataRow
            nd = tab.NewRow()

            ' The seed amount is a fixed table value rather than data. The Anyo2 row gets its own
            ' fixed value on the second NewRow.
            nd(StringTable.GetString(1760)) = NumberTable.GetNumber(16488)
            nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(mes)
            nd(StringTable.GetString(1844)) = Anyo1
            tab.Rows.Add(nd)

            nd = tab.NewRow()

            nd(StringTable.GetString(1760)) = NumberTable.GetNumber(16492)
            nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(mes)
            nd(StringTable.GetString(1844)) = Anyo2
            tab.Rows.Add(nd)

            ' The step and the upper bound both come from NumberTable. A step of zero or less
            ' would keep mes from ever passing the bound.
            mes = mes + NumberTable.GetNumber(16496)
        Loop While mes <= NumberTable.GetNumber(16500)


        ' Only when IncludeImportedRows is set does this block read from a separate file-based
        ' database, and only if that file exists. A missing file skips the block without an error.
        If IncludeImportedRows Then
            Dim nomcombcont As String = StringTable.GetString(577)

            ' The file path is the application's startup folder joined with a relative piece and
            ' the file name. The same three parts are reused to build the connection string below.
            If File.Exists(Application.StartupPath & StringTable.GetString(592) & nomcombcont) Then
                Dim cadenaCont As String
                Dim cnxCont As OleDbConnection
                Dim Conexioncont As ConexionBD

                ' The connection string is a prefix, the full file path and a suffix, joined
                ' together.
                cadenaCont = StringTable.GetString(607) & Application.StartupPath & StringTable.GetString(592) & nomcombcont & StringTable.GetString(700)
                cnxCont = New OleDbConnection(cadenaCont)
                ' Opening happens inside Try, so the Finally disposes the connection even if Open
                ' or any query fails.
                Try
                ' Open is called only when the state matches the table value, so a connection
                ' already in another state is left as it is.
                If cnxCont.State = NumberTable.GetNumber(16528) Then cnxCont.Open()

                Conexioncont = New ConexionBD(cnxCont)
                ' Each query text is a prefix, the year value and a suffix joined together. Here
                ' the Anyo1 and Anyo2 queries use different prefixes.
                sq = StringTable.GetString(58311) & Anyo1 & StringTable.GetString(58781)
                dr = Conexioncont.ConsultaBD_DataTableReader(sq)

                ' Each reader row becomes one table row. Its month number goes through CInt into
                ' FormatMonthName, so a null or non-numeric month column throws here.
                Do While dr.Read
                    Dim nd As DataRow
                    nd = tab.NewRow()

                    ' FormatNumber returns a string. It is applied twice for Anyo1, with
                    ' ReportQueries.StoredNumber as the decimal-digit count, and the DataTable
                    ' converts the result to the amount column's type when the row is stored.
                    nd(StringTable.GetString(1760)) = FormatNumber(FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16532), NumberTable.GetNumber(16536), NumberTable.GetNumber(16540)), ReportQueries.StoredNumber, NumberTable.GetNumber(16544), NumberTable.GetNumber(16548), NumberTable.GetNumber(16552))
                    nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                    nd(StringTable.GetString(1844)) = Anyo1
                    tab.Rows.Add(nd)
                Loop

                ' The Anyo2 query in this pair uses its own prefix and a single FormatNumber pass.
                sq = StringTable.GetString(58836) & Anyo2 & StringTable.GetString(58781)
                dr = Conexioncont.ConsultaBD_DataTableReader(sq)

                Do While dr.Read
                    Dim nd As DataRow
                    nd = tab.NewRow()

                    ' Unlike the Anyo1 loop above, this amount is formatted once.
                    nd(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16556), NumberTable.GetNumber(16560), NumberTable.GetNumber(16564))
                    nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                    nd(StringTable.GetString(1844)) = Anyo2
                    tab.Rows.Add(nd)
                Loop

                ' FullList adds two more per-year queries. They go between the first pair and the
                ' negated pair, which only changes row order, not content.
                If FullList Then
                    sq = StringTable.GetString(59304) & Anyo1 & StringTable.GetString(58781)
                    dr = Conexioncont.ConsultaBD_DataTableReader(sq)
                    Do While dr.Read
                        Dim nd As DataRow
                        nd = tab.NewRow()

                        nd(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16568), NumberTable.GetNumber(16572), NumberTable.GetNumber(16576))
                        nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                        nd(StringTable.GetString(1844)) = Anyo1
                        tab.Rows.Add(nd)
                    Loop

                    sq = StringTable.GetString(60102) & Anyo2 & StringTable.GetString(58781)
                    dr = Conexioncont.ConsultaBD_DataTableReader(sq)
                    Do While dr.Read
                        Dim nd As DataRow
                        nd = tab.NewRow()

                        nd(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16580), NumberTable.GetNumber(16584), NumberTable.GetNumber(16588))
                        nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                        nd(StringTable.GetString(1844)) = Anyo2
                        tab.Rows.Add(nd)
                    Loop
                End If

                ' The same query prefix serves both years here, with only the year changing
                ' between the two calls.
                sq = StringTable.GetString(60900) & Anyo1 & StringTable.GetString(58781)
                dr = Conexioncont.ConsultaBD_DataTableReader(sq)
                Do While dr.Read
                    Dim nd As DataRow
                    nd = tab.NewRow()

                    ' The formatted string is parsed back with CDbl and its sign flipped, so these
                    ' amounts go in negated. For example, a reader value of 150 with zero digits
                    ' becomes "150" and then -150.
                    nd(StringTable.GetString(1760)) = -CDbl(FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16592), NumberTable.GetNumber(16596), NumberTable.GetNumber(16600)))
                    nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                    nd(StringTable.GetString(1844)) = Anyo1
                    tab.Rows.Add(nd)
                Loop

                sq = StringTable.GetString(60900) & Anyo2 & StringTable.GetString(58781)
                dr = Conexioncont.ConsultaBD_DataTableReader(sq)
                Do While dr.Read
                    Dim nd As DataRow
                    nd = tab.NewRow()

                    nd(StringTable.GetString(1760)) = -CDbl(FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16604), NumberTable.GetNumber(16608), NumberTable.GetNumber(16612)))
                    nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                    nd(StringTable.GetString(1844)) = Anyo2
                    tab.Rows.Add(nd)
                Loop

                ' This pair uses its own suffix and reads a different amount column from the
                ' reader than the earlier queries.
                sq = StringTable.GetString(61340) & Anyo1 & StringTable.GetString(61530)
                dr = Conexioncont.ConsultaBD_DataTableReader(sq)
                Do While dr.Read
                    Dim nd As DataRow
                    nd = tab.NewRow()

                    ' The amount goes in with its sign unchanged, formatted once.
                    nd(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(31949)), ReportQueries.StoredNumber, NumberTable.GetNumber(16616), NumberTable.GetNumber(16620), NumberTable.GetNumber(16624))
                    nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                    nd(StringTable.GetString(1844)) = Anyo1
                    tab.Rows.Add(nd)
                Loop

                sq = StringTable.GetString(61340) & Anyo2 & StringTable.GetString(61530)
                dr = Conexioncont.ConsultaBD_DataTableReader(sq)
                Do While dr.Read
                    Dim nd As DataRow
                    nd = tab.NewRow()

                    nd(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(31949)), ReportQueries.StoredNumber, NumberTable.GetNumber(16628), NumberTable.GetNumber(16632), NumberTable.GetNumber(16636))
                    nd(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                    nd(StringTable.GetString(1844)) = Anyo2
                    tab.Rows.Add(nd)
                Loop
                Finally
                    ' Disposing closes the connection opened for the second database file. Readers
                    ' already consumed from it are not used afterwards.
                    cnxCont.Dispose()
                End Try
            End If

        End If


        ' The same query sequence now runs against QueryConnection. The first pair reuses the
        ' prefixes from the file-database block.
        sq = StringTable.GetString(58311) & Anyo1 & StringTable.GetString(58781)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Dim nfila As DataRow
        Do While dr.Read
            nfila = tab.NewRow()
            ' Formatted twice for Anyo1, matching the first Anyo1 loop of the file-database block.
            nfila(StringTable.GetString(1760)) = FormatNumber(FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16640), NumberTable.GetNumber(16644), NumberTable.GetNumber(16648)), ReportQueries.StoredNumber, NumberTable.GetNumber(16652), NumberTable.GetNumber(16656), NumberTable.GetNumber(16660))
            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo1
            tab.Rows.Add(nfila)
        Loop

        ' The Anyo2 counterpart, formatted once.
        sq = StringTable.GetString(58836) & Anyo2 & StringTable.GetString(58781)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Do While dr.Read
            nfila = tab.NewRow()
            nfila(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16664), NumberTable.GetNumber(16668), NumberTable.GetNumber(16672))
            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo2
            tab.Rows.Add(nfila)
        Loop


        ' This pair runs only against QueryConnection, with its own prefix for each year.
        sq = StringTable.GetString(61575) & Anyo1 & StringTable.GetString(58781)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Do While dr.Read
            nfila = tab.NewRow()
            nfila(StringTable.GetString(1760)) = FormatNumber(FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16676), NumberTable.GetNumber(16680), NumberTable.GetNumber(16684)), ReportQueries.StoredNumber, NumberTable.GetNumber(16688), NumberTable.GetNumber(16692), NumberTable.GetNumber(16696))
            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo1
            tab.Rows.Add(nfila)
        Loop


        ' The Anyo2 counterpart of the previous query, using a different prefix and a single
        ' FormatNumber pass.
        sq = StringTable.GetString(62069) & Anyo2 & StringTable.GetString(58781)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Do While dr.Read
            nfila = tab.NewRow()

            nfila(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16700), NumberTable.GetNumber(16704), NumberTable.GetNumber(16708))

            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo2
            tab.Rows.Add(nfila)
        Loop


        ' These are the same optional FullList queries as in the file-database block, run here
        ' against QueryConnection.
        If FullList Then
            sq = StringTable.GetString(59304) & Anyo1 & StringTable.GetString(58781)
            dr = QueryConnection.ConsultaBD_DataTableReader(sq)

            Do While dr.Read
                nfila = tab.NewRow()
                nfila(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16712), NumberTable.GetNumber(16716), NumberTable.GetNumber(16720))
                nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                nfila(StringTable.GetString(1844)) = Anyo1
                tab.Rows.Add(nfila)
            Loop

            sq = StringTable.GetString(60102) & Anyo2 & StringTable.GetString(58781)
            dr = QueryConnection.ConsultaBD_DataTableReader(sq)

            Do While dr.Read
                nfila = tab.NewRow()
                nfila(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16724), NumberTable.GetNumber(16728), NumberTable.GetNumber(16732))
                nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
                nfila(StringTable.GetString(1844)) = Anyo2
                tab.Rows.Add(nfila)
            Loop
        End If


        ' Amounts from this pair are negated, just as in the matching file-database pair.
        sq = StringTable.GetString(60900) & Anyo1 & StringTable.GetString(58781)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Do While dr.Read
            nfila = tab.NewRow()
            ' CDbl parses the formatted string, so its grouping and decimal separators must be
            ' readable in the current culture for the parse to succeed.
            nfila(StringTable.GetString(1760)) = -CDbl(FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16736), NumberTable.GetNumber(16740), NumberTable.GetNumber(16744)))
            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo1
            tab.Rows.Add(nfila)
        Loop

        sq = StringTable.GetString(60900) & Anyo2 & StringTable.GetString(58781)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Do While dr.Read
            nfila = tab.NewRow()
            nfila(StringTable.GetString(1760)) = -CDbl(FormatNumber(dr(StringTable.GetString(1779)), ReportQueries.StoredNumber, NumberTable.GetNumber(16748), NumberTable.GetNumber(16752), NumberTable.GetNumber(16756)))
            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo2
            tab.Rows.Add(nfila)
        Loop


        ' This last pair reads the alternate amount column, as its counterpart did.
        sq = StringTable.GetString(61340) & Anyo1 & StringTable.GetString(61530)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Do While dr.Read
            nfila = tab.NewRow()
            nfila(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(31949)), ReportQueries.StoredNumber, NumberTable.GetNumber(16760), NumberTable.GetNumber(16764), NumberTable.GetNumber(16768))
            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo1
            tab.Rows.Add(nfila)
        Loop

        sq = StringTable.GetString(61340) & Anyo2 & StringTable.GetString(61530)
        dr = QueryConnection.ConsultaBD_DataTableReader(sq)

        Do While dr.Read
            nfila = tab.NewRow()
            nfila(StringTable.GetString(1760)) = FormatNumber(dr(StringTable.GetString(31949)), ReportQueries.StoredNumber, NumberTable.GetNumber(16772), NumberTable.GetNumber(16776), NumberTable.GetNumber(16780))
            nfila(StringTable.GetString(1802)) = ReportQueries.FormatMonthName(CInt(dr(StringTable.GetString(54474))))
            nfila(StringTable.GetString(1844)) = Anyo2
            tab.Rows.Add(nfila)
        Loop


        ' Update sends each row in the Added state to the generated INSERT, covering the seed rows
        ' and every queried row. Rows loaded by Fill are not written again.
        daDiarios.Update(tab)

        ' Single quotes in NombreTienda are doubled so the name can sit inside a quoted SQL
        ' literal. Each date is written twice with ToShortDateString, so the stored text follows
        ' the current culture's short date format.
        Dim ResultInforme As Integer = WriteConnection.GrabacionBD(StringTable.GetString(6165) & Replace(NombreTienda, "'", "''") & StringTable.GetString(6226) & StartDate.ToShortDateString() & StringTable.GetString(6291) & EndDate.ToShortDateString() & StringTable.GetString(53734) & StartDate.ToShortDateString() & StringTable.GetString(53801) & EndDate.ToShortDateString() & StringTable.GetString(39354))

        ' Quotes in Titulo are doubled the same way before it is joined into the write command.
        ' This write comes after the table update.
        WriteConnection.GrabacionBD(StringTable.GetString(6359) & Replace(Titulo, "'", "''") & StringTable.GetString(58232))

    End Sub
#End Region
End Class
