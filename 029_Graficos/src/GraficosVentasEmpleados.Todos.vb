' Builds a chart table for the year in Anio, optionally narrowed to one month, by loading the rows
' already in the chart table and appending one new row per result row from a series of queries.
' Rows from a local imported file are appended first, when EsFechaValida holds and the file
' exists. Rows from ConexionPrimaria follow. A single Update then inserts every added row. Log
' entries go through ConexionSecundaria before any reading and after Update, and the last entry's
' wording depends on whether a month was selected.
Imports Reporting
Imports Utilidades

Partial Public Class GraficosVentasEmpleados

    Private Sub LoadEmployeeSalesData()
        Dim stSQL As String = ""
        ' The entry is written before the adapter is built or any query runs, so it is recorded
        ' even when a later step throws.
        Dim id As Integer = ConexionSecundaria.GrabacionBD(StringTable.GetString(487))
        Dim dtr As DataTableReader
        Dim dt As New DataTable
        ' Fill loads the rows already in the table and leaves them Unchanged. Update therefore
        ' inserts only the rows added in this method and never deletes or rewrites the loaded
        ' ones.
        Dim da As New OleDb.OleDbDataAdapter(StringTable.GetString(532), ReportQueries.SecondaryConnection)
        Dim builder As New OleDb.OleDbCommandBuilder(da)
        ' The insert command is generated from the adapter's select, so the columns written are
        ' the ones that select returns. The flag is true for any nonzero table value.
        da.InsertCommand = builder.GetInsertCommand(NumberTable.GetNumber(48) <> 0)
        Dim i As Integer = da.Fill(dt)
        Dim dr As DataRow
        ' Only the imported-file block depends on EsFechaValida. The primary-connection reads
        ' further down run whatever it holds.
        If EsFechaValida _
          Then
            Dim NomfichBorrar As String = StringTable.GetString(577)
            If System.IO.File.Exists(Application.StartupPath & StringTable.GetString(592) & NomfichBorrar) Then
                ' The connection string is the concatenation of these five slots in index order,
                ' and String.Concat treats a slot left Nothing as empty.
                Dim stcx As String() = StringArrays.CreateArray(NumberTable.GetNumber(52))
                stcx(NumberTable.GetNumber(56)) = StringTable.GetString(607)
                stcx(NumberTable.GetNumber(60)) = Application.StartupPath
                stcx(NumberTable.GetNumber(64)) = StringTable.GetString(592)
                stcx(NumberTable.GetNumber(68)) = NomfichBorrar
                stcx(NumberTable.GetNumber(72)) = StringTable.GetString(700)
                Dim ccs As String = String.Concat(stcx)
                Dim cn As New OleDb.OleDbConnection(ccs)
                ' Open is called only when the state equals the tested value. A connection in any
                ' other state is used as it is.
                If cn.State = NumberTable.GetNumber(76) Then cn.Open()

                Dim bdimp As New ConexionBD(cn)
                ' Anio and Mes go into the SQL text as literals, with no parameters. The month
                ' clause is appended only when Mes is above the threshold, so a Mes at or below it
                ' leaves the query covering the whole year.
                stSQL = StringTable.GetString(787) & CStr(Anio)
                If Mes > NumberTable.GetNumber(80) _
                  Then stSQL &= StringTable.GetString(1523) & CStr(Mes)
                stSQL &= StringTable.GetString(1608)
                dtr = bdimp.ConsultaBD_DataTableReader(stSQL)

                While dtr.Read
                    dr = dt.NewRow
                    ' FormatNumber's second argument is the number of decimals, so the amount is
                    ' rounded to ReportQueries.StoredNumber places. The result is a String that
                    ' the DataTable converts to the column's type.
                    dr(StringTable.GetString(1760)) = FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(84), TriState), CType(NumberTable.GetNumber(88), TriState), CType(NumberTable.GetNumber(92), TriState))
                    dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
                    ' CStr of a null code value throws InvalidCastException. That ends the run
                    ' before Update, so none of the added rows are saved.
                    dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

                    dt.Rows.Add(dr)
                End While

                ' ListaCompleta adds a further query, and its rows are appended alongside the
                ' others rather than merged with them.
                If ListaCompleta _
                  Then
                    stSQL = StringTable.GetString(1878) & CStr(Anio)
                    If Mes > NumberTable.GetNumber(96) _
                      Then stSQL &= StringTable.GetString(2994) & CStr(Mes)
                    stSQL &= StringTable.GetString(3103)
                    dtr = bdimp.ConsultaBD_DataTableReader(stSQL)

                    While dtr.Read
                        dr = dt.NewRow
                        dr(StringTable.GetString(1760)) = FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(100), TriState), CType(NumberTable.GetNumber(104), TriState), CType(NumberTable.GetNumber(108), TriState))
                        dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
                        dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

                        dt.Rows.Add(dr)
                    End While
                End If

                ' This query keeps the same year-plus-optional-month shape but builds its month
                ' clause from its own fragment.
                stSQL = StringTable.GetString(3279) & CStr(Anio)
                If Mes > NumberTable.GetNumber(112) _
                  Then stSQL &= StringTable.GetString(3981) & CStr(Mes)
                stSQL &= StringTable.GetString(4062)
                dtr = bdimp.ConsultaBD_DataTableReader(stSQL)

                While dtr.Read
                    dr = dt.NewRow
                    ' Amounts from this query are stored negated. The rounded text is parsed back
                    ' by CDbl under the current culture and its sign is then flipped, so 12.5 is
                    ' stored as -12.5 and counts against the positive rows.
                    dr(StringTable.GetString(1760)) = -CDbl(FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(116), TriState), CType(NumberTable.GetNumber(120), TriState), CType(NumberTable.GetNumber(124), TriState)))
                    dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
                    dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

                    dt.Rows.Add(dr)
                End While

                ' This query builds its month clause with the same fragment as the first query,
                ' unlike the negated and ListaCompleta queries.
                stSQL = StringTable.GetString(4208) & CStr(Anio)
                If Mes > NumberTable.GetNumber(128) _
                  Then stSQL &= StringTable.GetString(1523) & CStr(Mes)
                stSQL &= StringTable.GetString(4994)
                dtr = bdimp.ConsultaBD_DataTableReader(stSQL)

                While dtr.Read
                    dr = dt.NewRow
                    dr(StringTable.GetString(1760)) = FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(132), TriState), CType(NumberTable.GetNumber(136), TriState), CType(NumberTable.GetNumber(140), TriState))
                    dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
                    dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

                    dt.Rows.Add(dr)
                End While

                ' The imported connection is closed here, before the primary reads begin, so only
                ' ConexionPrimaria is queried from this point on.
                cn.Close()
            End If
        End If

        ' The primary reads repeat the imported ones through ConexionPrimaria. Each result row
        ' becomes its own row, so a matching result from both sources yields two separate rows
        ' rather than a combined one.
        stSQL = StringTable.GetString(787) & CStr(Anio)
        If Mes > NumberTable.GetNumber(144) _
          Then stSQL &= StringTable.GetString(1523) & CStr(Mes)
        stSQL &= StringTable.GetString(1608)
        dtr = ConexionPrimaria.ConsultaBD_DataTableReader(stSQL)

        While dtr.Read
            dr = dt.NewRow
            dr(StringTable.GetString(1760)) = FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(148), TriState), CType(NumberTable.GetNumber(152), TriState), CType(NumberTable.GetNumber(156), TriState))
            dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
            dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

            dt.Rows.Add(dr)
        End While

        ' This query runs only against the primary connection and has no counterpart in the
        ' imported-file block.
        stSQL = StringTable.GetString(5152) & CStr(Anio)
        If Mes > NumberTable.GetNumber(160) _
          Then stSQL &= StringTable.GetString(5920) & CStr(Mes)
        stSQL &= StringTable.GetString(6009)
        dtr = ConexionPrimaria.ConsultaBD_DataTableReader(stSQL)

        While dtr.Read
            dr = dt.NewRow
            dr(StringTable.GetString(1760)) = FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(164), TriState), CType(NumberTable.GetNumber(168), TriState), CType(NumberTable.GetNumber(172), TriState))
            dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
            dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

            dt.Rows.Add(dr)
        End While

        ' The ListaCompleta query sits between the positive and negated queries here. Only the
        ' order in which rows are appended differs from the imported block, not the rows
        ' themselves.
        If ListaCompleta _
          Then
            stSQL = StringTable.GetString(1878) & CStr(Anio)
            If Mes > NumberTable.GetNumber(176) _
              Then stSQL &= StringTable.GetString(2994) & CStr(Mes)
            stSQL &= StringTable.GetString(3103)
            dtr = ConexionPrimaria.ConsultaBD_DataTableReader(stSQL)

            While dtr.Read
                dr = dt.NewRow
                dr(StringTable.GetString(1760)) = FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(180), TriState), CType(NumberTable.GetNumber(184), TriState), CType(NumberTable.GetNumber(188), TriState))
                dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
                dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

                dt.Rows.Add(dr)
            End While
        End If

        stSQL = StringTable.GetString(3279) & CStr(Anio)
        If Mes > NumberTable.GetNumber(192) _
          Then stSQL &= StringTable.GetString(3981) & CStr(Mes)
        stSQL &= StringTable.GetString(4062)
        dtr = ConexionPrimaria.ConsultaBD_DataTableReader(stSQL)

        While dtr.Read
            dr = dt.NewRow
            dr(StringTable.GetString(1760)) = -CDbl(FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(196), TriState), CType(NumberTable.GetNumber(200), TriState), CType(NumberTable.GetNumber(204), TriState)))
            dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
            dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

            dt.Rows.Add(dr)
        End While

        stSQL = StringTable.GetString(4208) & CStr(Anio)
        If Mes > NumberTable.GetNumber(208) _
          Then stSQL &= StringTable.GetString(1523) & CStr(Mes)
        stSQL &= StringTable.GetString(4994)
        dtr = ConexionPrimaria.ConsultaBD_DataTableReader(stSQL)

        While dtr.Read
            dr = dt.NewRow
            dr(StringTable.GetString(1760)) = FormatNumber(dtr(StringTable.GetString(1779)), ReportQueries.StoredNumber, CType(NumberTable.GetNumber(212), TriState), CType(NumberTable.GetNumber(216), TriState), CType(NumberTable.GetNumber(220), TriState))
            dr(StringTable.GetString(1802)) = dtr(StringTable.GetString(1815))
            dr(StringTable.GetString(1844)) = ReportQueries.TranslateCode(CStr(dtr(StringTable.GetString(1857))))

            dt.Rows.Add(dr)
        End While

        'Grabar tabla
        Dim cant As Integer = da.Update(dt)
        ' This is reached only after Update returns, so the entry marks a run whose rows were
        ' saved. Single quotes in TextoCabecera are doubled so the text can sit inside a quoted
        ' SQL literal, for example it's becomes it''s.
        Dim bdcontrol As ConexionBD = ConexionSecundaria
        Dim stgr As String() = StringArrays.CreateArray(NumberTable.GetNumber(224))
        stgr(NumberTable.GetNumber(228)) = StringTable.GetString(6165)
        stgr(NumberTable.GetNumber(232)) = Replace(TextoCabecera, "'", "''")
        stgr(NumberTable.GetNumber(236)) = StringTable.GetString(6226)
        stgr(NumberTable.GetNumber(240)) = FechaDesde.ToShortDateString()
        stgr(NumberTable.GetNumber(244)) = StringTable.GetString(6291)
        stgr(NumberTable.GetNumber(248)) = FechaHasta.ToShortDateString()
        stgr(NumberTable.GetNumber(252)) = StringTable.GetString(6356)
        Dim idparcial As Integer = bdcontrol.GrabacionBD(String.Concat(stgr))
        ' The closing entry is chosen by a threshold test on Mes. With a month selected it records
        ' Titulo, the month name and the year; otherwise it records Titulo and the year only.
        If Mes > NumberTable.GetNumber(256) _
          Then
            Dim bdmes As ConexionBD = ConexionSecundaria
            Dim stmes As String() = StringArrays.CreateArray(NumberTable.GetNumber(260))
            stmes(NumberTable.GetNumber(264)) = StringTable.GetString(6359)
            stmes(NumberTable.GetNumber(268)) = Titulo
            stmes(NumberTable.GetNumber(272)) = StringTable.GetString(6420)
            ' FormatMonthName receives Mes directly, the same number that was appended to the
            ' query month clauses.
            stmes(NumberTable.GetNumber(276)) = ReportQueries.FormatMonthName(Mes)
            stmes(NumberTable.GetNumber(280)) = StringTable.GetString(6425)
            stmes(NumberTable.GetNumber(284)) = CStr(Anio)
            stmes(NumberTable.GetNumber(288)) = StringTable.GetString(6432)
            Dim idmes As Integer = bdmes.GrabacionBD(String.Concat(stmes))
        Else
            ' In this branch no month appears in the entry, which matches queries that ran without
            ' a month clause when their own thresholds were not exceeded.
            Dim bdanio As ConexionBD = ConexionSecundaria
            Dim stanio As String() = StringArrays.CreateArray(NumberTable.GetNumber(292))
            stanio(NumberTable.GetNumber(296)) = StringTable.GetString(6359)
            stanio(NumberTable.GetNumber(300)) = Titulo
            stanio(NumberTable.GetNumber(304)) = StringTable.GetString(6420)
            stanio(NumberTable.GetNumber(308)) = CStr(Anio)
            stanio(NumberTable.GetNumber(312)) = StringTable.GetString(6432)
            bdanio.GrabacionBD(String.Concat(stanio))
        End If
    End Sub

End Class
