' Builds the data behind a chart that compares two months, Mes1/Anyo1 against Mes2/Anyo2, by
' filling a staging DataTable and inserting it through a data adapter. Each row carries an amount
' in "entidad", a formatted day in "fecha" and a "Month: Year" label in "datos", which separates
' the two months' series. Both months are first seeded with a zero row for every calendar day.
' Rows from a local Jet database are then added only when IncludeImportedRows is set and the file
' exists, and rows from QueryConnection are always added, with each query run once per month.
' After da.Update inserts everything, two statements on WriteConnection record the store, period
' and title.
Imports System.Data.OleDb
Imports Avisos
Imports System.Windows.Forms
Imports Utilidades
Imports ConfRegional
Imports Reporting
Partial Public Class GraficosCaja
    Private Sub BuildMonthComparisonReport()
        Dim cadena As String = ""
        Dim cod_entidad As Integer
        ' Runs a write statement on WriteConnection before the staging table is built.
        cod_entidad = WriteConnection.GrabacionBD(StringTable.GetString(487))
        Dim drLote As DataTableReader
        '-----------   Dataset vacio   ---------
        Dim dt As New DataTable
        ' The WHERE compares a column to null, which is never true in SQL, so Fill loads the
        ' column schema of tblGrafBanco but no rows; NewRow then gets the right columns.
        Dim da As New OleDbDataAdapter("SELECT * FROM tblGrafBanco where cod_entidad=null", ReportQueries.SecondaryConnection)
        Dim cmd As New OleDbCommandBuilder(da)
        ' The generated insert command is stored on the adapter so that da.Update at the end turns
        ' every row added below into an INSERT on SecondaryConnection.
        da.InsertCommand = cmd.GetInsertCommand(True)
        Dim registros As Integer = da.Fill(dt)
        '--------------------------------------
        Dim fechaInicio As New Date(Anyo1, Mes1, 1)
        ' Adds one zero-valued row per calendar day of the first month so that days with no data
        ' still show on the chart. The loop stops when AddDays rolls into the next month, so
        ' February 2024 gives 29 rows and April gives 30.
        Do While fechaInicio.Month = Mes1
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = 0
            ' Uses the same format string as the data rows below, so a placeholder and a real row
            ' for the same day get identical "fecha" text.
            dr("fecha") = Format(fechaInicio, StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
            dt.Rows.Add(dr)
            fechaInicio = fechaInicio.AddDays(1)
        Loop
        ' The second month's first day is parsed by CDate from a string built around Mes2 and
        ' Anyo2, so the result depends on the current culture's date parsing.
        fechaInicio = CDate(StringTable.GetString(50607) & CStr(Mes2) & StringTable.GetString(50612) & CStr(Anyo2))
        ' This loop only runs while the parsed date's month equals Mes2. If the parse lands in
        ' another month, the second month gets no placeholder rows.
        Do While fechaInicio.Month = Mes2
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = 0
            dr("fecha") = Format(fechaInicio, StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
            dt.Rows.Add(dr)
            fechaInicio = fechaInicio.AddDays(1)
        Loop
        '--------------------------------------------------
        Dim ArchivoImagen As String
        ' The extra source is read only when IncludeImportedRows is set and the .mdb exists under
        ' the application's Resources folder. If the file is missing, this block is skipped
        ' without any message and only the QueryConnection rows below are added.
        If IncludeImportedRows Then
            ArchivoImagen = "banco_sica"
            If IO.File.Exists(Application.StartupPath & "\Resources\" & ArchivoImagen & ".mdb") Then
                Dim cadOleDB As String = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                            "Data Source=" & Application.StartupPath & "\Resources\" & ArchivoImagen & ".mdb;" &
                            "Jet OLEDB:Database Password=PASSWORD_PLACEHOLDER"
                ' The Using block disposes the connection after all imported queries have run,
                ' including when one of them throws.
                Using ConexOle As New OleDbConnection(cadOleDB)
                If ConexOle.State = ConnectionState.Closed Then
                    ConexOle.Open()
                End If
                ' Every imported query below goes through this ConexionBD wrapper over the local
                ' connection, not through QueryConnection.
                Dim bd1 As New ConexionBD(ConexOle)

                ' Each query text joins fixed fragments with the year and month. Each query is
                ' issued twice, first for Mes1/Anyo1 and then for Mes2/Anyo2.
                cadena = StringTable.GetString(62568) & CStr(Anyo1) & StringTable.GetString(11717) & CStr(Mes1) & StringTable.GetString(63000)
                drLote = bd1.ConsultaBD_DataTableReader(cadena)
                Do While drLote.Read()
                    Dim dr As DataRow = dt.NewRow()
                    ' The amount is rounded to ReportQueries.StoredNumber decimals. The outer
                    ' FormatNumber re-rounds the already formatted text to the same number of
                    ' digits.
                    dr("entidad") = FormatNumber(FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber), ReportQueries.StoredNumber)
                    dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                    dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
                    dt.Rows.Add(dr)
                Loop
                cadena = StringTable.GetString(62568) & CStr(Anyo2) & StringTable.GetString(11717) & CStr(Mes2) & StringTable.GetString(63000)
                drLote = bd1.ConsultaBD_DataTableReader(cadena)
                Do While drLote.Read()
                    Dim dr1 As DataRow = dt.NewRow()
                    dr1("entidad") = FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber)
                    dr1("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                    dr1("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
                    dt.Rows.Add(dr1)
                Loop
                ' FullList adds one more pair of queries, for both months, from this source.
                If FullList Then
                    cadena = StringTable.GetString(63041) & CStr(Anyo1) & StringTable.GetString(2994) & CStr(Mes1) & StringTable.GetString(63000)
                    drLote = bd1.ConsultaBD_DataTableReader(cadena)
                    Do While drLote.Read()
                        Dim dr As DataRow = dt.NewRow()
                        dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber)
                        dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                        dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
                        dt.Rows.Add(dr)
                    Loop
                    cadena = StringTable.GetString(63041) & CStr(Anyo2) & StringTable.GetString(2994) & CStr(Mes2) & StringTable.GetString(63000)
                    drLote = bd1.ConsultaBD_DataTableReader(cadena)
                    Do While drLote.Read()
                        Dim dr As DataRow = dt.NewRow()
                        dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber)
                        dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                        dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
                        dt.Rows.Add(dr)
                    Loop
                End If
                cadena = StringTable.GetString(63803) & CStr(Anyo1) & StringTable.GetString(3981) & CStr(Mes1) & StringTable.GetString(63000)
                drLote = bd1.ConsultaBD_DataTableReader(cadena)
                Do While drLote.Read()
                    Dim dr As DataRow = dt.NewRow()
                    ' These rows are stored negated. CDbl turns the formatted text back into a
                    ' number first, so an amount of 120.5 is stored as -120.5.
                    dr("entidad") = -CDbl(FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber))
                    dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                    dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
                    dt.Rows.Add(dr)
                Loop
                cadena = StringTable.GetString(63803) & CStr(Anyo2) & StringTable.GetString(3981) & CStr(Mes2) & StringTable.GetString(63000)
                drLote = bd1.ConsultaBD_DataTableReader(cadena)
                Do While drLote.Read()
                    Dim dr As DataRow = dt.NewRow()
                    dr("entidad") = -CDbl(FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber))
                    dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                    dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
                    dt.Rows.Add(dr)
                Loop
                ' This query reads its amount and date from different columns than the earlier
                ' ones, but still formats the date with the shared "fecha" format.
                cadena = StringTable.GetString(64207) & CStr(Anyo1) & StringTable.GetString(31732) & CStr(Mes1) & StringTable.GetString(64359)
                drLote = bd1.ConsultaBD_DataTableReader(cadena)
                Do While drLote.Read()
                    Dim dr As DataRow = dt.NewRow()
                    dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(31949)), ReportQueries.StoredNumber)
                    dr("fecha") = Format(drLote.Item(StringTable.GetString(53723)), StringTable.GetString(6521))
                    dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
                    dt.Rows.Add(dr)
                Loop
                cadena = StringTable.GetString(64207) & CStr(Anyo2) & StringTable.GetString(31732) & CStr(Mes2) & StringTable.GetString(64359)
                drLote = bd1.ConsultaBD_DataTableReader(cadena)
                Do While drLote.Read()
                    Dim dr As DataRow = dt.NewRow()
                    dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(31949)), ReportQueries.StoredNumber)
                    dr("fecha") = Format(drLote.Item(StringTable.GetString(53723)), StringTable.GetString(6521))
                    dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
                    dt.Rows.Add(dr)
                Loop
                End Using
            End If
        End If

        ' Runs whether or not the imported block ran, so with IncludeImportedRows set the same
        ' query kinds contribute rows from both sources for the same days.
        cadena = StringTable.GetString(62568) & CStr(Anyo1) & StringTable.GetString(11717) & CStr(Mes1) & StringTable.GetString(63000)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = FormatNumber(FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber), ReportQueries.StoredNumber)
            dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
            dt.Rows.Add(dr)
        Loop
        cadena = StringTable.GetString(62568) & CStr(Anyo2) & StringTable.GetString(11717) & CStr(Mes2) & StringTable.GetString(63000)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr1 As DataRow = dt.NewRow()
            dr1("entidad") = FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber)
            dr1("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
            dr1("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
            dt.Rows.Add(dr1)
        Loop
        ' This query pair is read only from QueryConnection and has no counterpart in the imported
        ' block.
        cadena = StringTable.GetString(64390) & CStr(Anyo1) & StringTable.GetString(5920) & CStr(Mes1) & StringTable.GetString(63000)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = FormatNumber(FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber), ReportQueries.StoredNumber)
            dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
            dt.Rows.Add(dr)
        Loop
        cadena = StringTable.GetString(64390) & CStr(Anyo2) & StringTable.GetString(5920) & CStr(Mes2) & StringTable.GetString(63000)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber)
            dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
            dt.Rows.Add(dr)
        Loop
        ' Same FullList pair as in the imported block, here run against QueryConnection.
        If FullList Then
            cadena = StringTable.GetString(63041) & CStr(Anyo1) & StringTable.GetString(2994) & CStr(Mes1) & StringTable.GetString(63000)
            drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
            Do While drLote.Read()
                Dim dr As DataRow = dt.NewRow()
                dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber)
                dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
                dt.Rows.Add(dr)
            Loop
            cadena = StringTable.GetString(63041) & CStr(Anyo2) & StringTable.GetString(2994) & CStr(Mes2) & StringTable.GetString(63000)
            drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
            Do While drLote.Read()
                Dim dr As DataRow = dt.NewRow()
                dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber)
                dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
                dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
                dt.Rows.Add(dr)
            Loop
        End If
        ' The amounts from this pair are negated, matching the imported block, so both sources
        ' give the same sign for this query kind.
        cadena = StringTable.GetString(63803) & CStr(Anyo1) & StringTable.GetString(3981) & CStr(Mes1) & StringTable.GetString(63000)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = -CDbl(FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber))
            dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
            dt.Rows.Add(dr)
        Loop
        cadena = StringTable.GetString(63803) & CStr(Anyo2) & StringTable.GetString(3981) & CStr(Mes2) & StringTable.GetString(63000)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = -CDbl(FormatNumber(drLote.Item(StringTable.GetString(1779)), ReportQueries.StoredNumber))
            dr("fecha") = Format(drLote.Item(StringTable.GetString(7488)), StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
            dt.Rows.Add(dr)
        Loop
        ' This pair uses the alternate amount and date columns, as in the imported block.
        cadena = StringTable.GetString(64207) & CStr(Anyo1) & StringTable.GetString(31732) & CStr(Mes1) & StringTable.GetString(64359)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(31949)), ReportQueries.StoredNumber)
            dr("fecha") = Format(drLote.Item(StringTable.GetString(53723)), StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes1) & ": " & CStr(Anyo1)
            dt.Rows.Add(dr)
        Loop
        cadena = StringTable.GetString(64207) & CStr(Anyo2) & StringTable.GetString(31732) & CStr(Mes2) & StringTable.GetString(64359)
        drLote = QueryConnection.ConsultaBD_DataTableReader(cadena)
        Do While drLote.Read()
            Dim dr As DataRow = dt.NewRow()
            dr("entidad") = FormatNumber(drLote.Item(StringTable.GetString(31949)), ReportQueries.StoredNumber)
            dr("fecha") = Format(drLote.Item(StringTable.GetString(53723)), StringTable.GetString(6521))
            dr("datos") = ReportQueries.FormatMonthName(Mes2) & ": " & CStr(Anyo2)
            dt.Rows.Add(dr)
        Loop
        ' Every row in dt was added after Fill, so all of them are in the Added state and are sent
        ' as INSERTs. This must run after all query loops, because rows added later would not be
        ' saved.
        da.Update(dt)

        ' Single quotes in NombreTienda are doubled so that the name stays inside an SQL string
        ' literal. StartDate and EndDate are embedded with ToShortDateString, which follows the
        ' current culture's date format.
        WriteConnection.GrabacionBD(StringTable.GetString(6165) & Replace(NombreTienda, "'", "''") & StringTable.GetString(6226) & StartDate.ToShortDateString() &
                        StringTable.GetString(6291) & EndDate.ToShortDateString() & StringTable.GetString(53734) & StartDate.ToShortDateString() &
                        StringTable.GetString(53801) & EndDate.ToShortDateString() & StringTable.GetString(39354))
        ' Records Titulo with a second write after the chart rows have been saved.
        WriteConnection.GrabacionBD(StringTable.GetString(6359) & Titulo & StringTable.GetString(58232))
    End Sub


End Class
