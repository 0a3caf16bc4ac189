' Builds a listing for the range FromDate to ToDate. It runs a series of queries, turns each
' record into a row of one in-memory DataTable, and saves all those rows in a single batch through
' an OleDb data adapter. While the loops run, several totals build up: a record count, amounts
' grouped by the field in the Select Case blocks, and sums from two separate queries. These totals
' are written afterwards by individual BaseDatos.GrabacionBD statements. A second table is then
' reset, reloaded and filled in the same way, and for some ProgramType values three more queries
' write their records straight through GrabacionBD.
Imports Microsoft.VisualBasic.CompilerServices
Imports Resources
Imports Utilidades
Partial Public Class Listados_Caja

    ''' <summary>
    ''' The steps run in a fixed order. The first adapter table is loaded, every row-producing query
    ''' adds to it, and then one Update inserts all the rows. Only after that are the totals
    ''' written, because they build up inside the loops. Rows exist only in memory until that
    ''' Update, so if an exception is thrown partway, none of the rows added to the first table
    ''' reach the database. All SQL texts and column names come from StringPool.DecodeString.
    ''' </summary>
    Public Sub CrearListadoCajaDiariaGeneralTotalizadoClientes()

        Dim SQL As String = ""

        ' DR is reassigned to the reader of each query in turn. DR2 is used only for the
        ' per-record inner queries of the full-listing and subtraction sections.
        Dim DR As DataTableReader
        Dim DR2 As DataTableReader
        ' TotalCobrado is set only by the single-day summary query. For a multi-day range it stays
        ' 0, and 0 is what gets written out at the end.
        Dim TotalCobrado As Double = 0
        ' TotalContado is a Long record counter, not an amount. It goes up once for each record
        ' read from the second, third and fourth queries and from the full-listing outer query,
        ' whether or not that record produced a row.
        Dim TotalContado As Long = 0

        ' TotalIngresoCaja collects line totals for one group of three values of the Select Case
        ' field. TotalSaldoCuenta and TotalImporteRetorno are added into it just before it is
        ' written.
        Dim TotalIngresoCaja As Double = 0
        Dim TotalImporteTarjeta As Double = 0
        Dim TotalImporteCompraVale As Double = 0
        Dim TotalImporteContado As Double = 0
        Dim TotalSaldoCuenta As Double = 0
        Dim TotalImporteRetorno As Double = 0
        Dim TotalImporteCheque As Double = 0
        Dim TotalImportePagare As Double = 0
        Dim TotalImporteOtros As Double = 0

        ' This statement runs before the adapter's Fill, so any change it makes to the data is
        ' already visible in the rows Fill loads.
        Dim registros As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(121))

        Dim TablaTemp As New DataTable
        ' Fill must run before any NewRow, because it gives TablaTemp its columns. Every column
        ' name assigned below must exist in this select's result, or the Item assignment throws.
        ' GetInsertCommand(True) names its parameters after the columns, and Update later uses
        ' that command for each added row.
        Dim Dap As New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), ConexionOleDb)
        Dim DCP As New OleDb.OleDbCommandBuilder(Dap)
        Dap.InsertCommand = DCP.GetInsertCommand(True)
        ' Rows loaded by Fill arrive Unchanged, so the Update at the end sends inserts only for
        ' the rows this method adds.
        Dim registros_fill As Integer = Dap.Fill(TablaTemp)

        ' Dr_Temp is reused for every new row. Each section assigns NewRow to it before setting
        ' columns and adds it with Rows.Add as the last step.
        Dim Dr_Temp As DataRow

        ' This block runs only for a single-day range. It builds one summary row from the first
        ' record of a query on FromDate and ignores any later record. The query is narrowed by
        ' store when tiendaSel is set and by terminal when TerminalListado is 0 or more.
        If FromDate = ToDate Then

            SQL = StringPool.DecodeString(5224) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1036) & IIf(tiendaSel <> "", StringPool.DecodeString(5648) + tiendaSel + StringPool.DecodeString(1098), "")
            If TerminalListado > -1 Then SQL = SQL + StringPool.DecodeString(5713) + CStr(TerminalListado) + StringPool.DecodeString(1098)

            DR = Connection.ConsultaBD_DataTableReader(SQL)

            If DR.Read Then

                ' Every column is first given a blank, zero or pool default so the row is
                ' complete. A few of those defaults are then overwritten from the query record.
                Dr_Temp = TablaTemp.NewRow
                Dr_Temp.Item(StringPool.DecodeString(5774)) = FromDate.ToShortDateString
                Dr_Temp.Item(StringPool.DecodeString(4360)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5787)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5802)) = ""
                Dr_Temp.Item(StringPool.DecodeString(5815)) = ""
                Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(5843)
                Dr_Temp.Item(StringPool.DecodeString(5868)) = ""
                Dr_Temp.Item(StringPool.DecodeString(5881)) = ""
                Dr_Temp.Item(StringPool.DecodeString(4456)) = ""
                Dr_Temp.Item(StringPool.DecodeString(4404)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5913)) = 0
                Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(5932)
                Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(5843)
                ' These three assignments replace the placeholder text and zero amounts set just
                ' above with values from the record.
                Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(5935))
                Dr_Temp.Item(StringPool.DecodeString(4404)) = DR.Item(StringPool.DecodeString(5958))
                Dr_Temp.Item(StringPool.DecodeString(5913)) = DR.Item(StringPool.DecodeString(5958))
                ' The same field fills both amount columns and TotalCobrado. CDbl throws if the
                ' field comes back as DBNull.
                TotalCobrado = CDbl(DR.Item(StringPool.DecodeString(5958)))
                TablaTemp.Rows.Add(Dr_Temp)

            End If

        End If

        ' This is the record-level query for the whole range. The store fragment is added only
        ' when tiendaSel is non-empty, and the terminal fragment only when TerminalListado is
        ' above -1, before the closing fragment. Each record becomes exactly one row.
        SQL = StringPool.DecodeString(5973) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) &
            IIf(tiendaSel <> "", StringPool.DecodeString(7640) + tiendaSel + StringPool.DecodeString(1098), "") &
            IIf(TerminalListado > -1, StringPool.DecodeString(7713) + CStr(TerminalListado) + StringPool.DecodeString(1098), "") &
            StringPool.DecodeString(7778)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            Dr_Temp = TablaTemp.NewRow
            ' The row type label is fixed for this section. The summary, cash-amount and
            ' positive-field rows elsewhere each use their own labels.
            Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
            Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
            Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(7899))
            ' A blank or whitespace-only value is replaced by a pool default. A DBNull value also
            ' becomes that default, because DBNull.ToString returns an empty string.
            Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
            ' An empty or DBNull value is stored as an empty string rather than DBNull.
            Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
            Dr_Temp.Item(StringPool.DecodeString(5830)) = ""
            Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
            ' The label column starts with the record's own value and may be replaced by the
            ' checks below; when several match, the last one checked wins. Example: with the 7992
            ' field at 5 and both the 8048 and 8083 fields above 0, the 8092 text replaces the
            ' 8029 text.
            Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(7967))
            ' The null test limits the greater-than-zero comparison to records where the field
            ' actually has a value.
            If Not IsDBNull(DR.Item(StringPool.DecodeString(7992))) Then
                If DR.Item(StringPool.DecodeString(7992)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(8029)
                End If
            End If
            ' VB's And does not short-circuit, so both null tests run. A field is compared with 0
            ' only after both fields are known to be non-null.
            If Not IsDBNull(DR.Item(StringPool.DecodeString(8048))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8048)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
                End If
            End If
            If Not IsDBNull(DR.Item(StringPool.DecodeString(8103))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8103)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
                End If
            End If

            ' The 4456 column takes the 8083 field directly. The same field drives the suffix
            ' checks further down.
            Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(8083))

            ' The amount columns split the record total (the field that later code reads into
            ' CantidadTotal). The net column is the total minus the two partial fields, the middle
            ' column is the sum of the partials, and the last column is the total. Example: a
            ' total of 121 with partials 21 and 0 gives 100, 21 and 121.
            If impuestoincluido Then
                Dr_Temp.Item(StringPool.DecodeString(4404)) = DR.Item(StringPool.DecodeString(8138)) - (DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168)))
                Dr_Temp.Item(StringPool.DecodeString(5894)) = DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168))
                Dr_Temp.Item(StringPool.DecodeString(5913)) = DR.Item(StringPool.DecodeString(8138))
            Else
                Dr_Temp.Item(StringPool.DecodeString(4404)) = DR.Item(StringPool.DecodeString(8138)) - (DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168)))
                Dr_Temp.Item(StringPool.DecodeString(5894)) = DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168))
                Dr_Temp.Item(StringPool.DecodeString(5913)) = DR.Item(StringPool.DecodeString(8138))
            End If

            ' The suffix below is added only for these ProgramType values: two exact matches and
            ' five substrings. When the type matches, DbQueries.ExistsById is called with the
            ' record's 8320 field, which must convert to Long.
            If ProgramType = StringPool.DecodeString(8189) Or ProgramType = StringPool.DecodeString(8196) Or ProgramType.Contains(StringPool.DecodeString(8217)) Or ProgramType.Contains(StringPool.DecodeString(8242)) Or ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
                If DbQueries.ExistsById(Connection, CLng(DR.Item(StringPool.DecodeString(8320)))) Then
                    ' The comment column starts empty for this query. Each check that matches
                    ' appends its own suffix in turn, so a record can end up with more than one
                    ' suffix.
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = Dr_Temp.Item(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
                End If
            End If

            If Not IsDBNull(DR.Item(StringPool.DecodeString(8048))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8048)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = Dr_Temp.Item(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
                End If
            End If

            If Not IsDBNull(DR.Item(StringPool.DecodeString(8103))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8103)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = Dr_Temp.Item(StringPool.DecodeString(5830)) & StringPool.DecodeString(8372)
                End If
            End If

            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        ' Closes the current reader before DR is pointed at the next query's reader.
        DR.Close()

        ' This query follows the previous filter pattern with a different base text. Each record
        ' gives zero, one or two rows and is counted in TotalContado either way.
        SQL = StringPool.DecodeString(8405) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) &
            IIf(tiendaSel <> "", StringPool.DecodeString(7640) + tiendaSel + StringPool.DecodeString(1098), "") &
            IIf(TerminalListado > -1, StringPool.DecodeString(7713) + CStr(TerminalListado) + StringPool.DecodeString(1098), "") &
            StringPool.DecodeString(7778)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            TotalContado += 1
            ' Declared inside the loop, so it restarts at 0 for each record. It is used only when
            ' TryGetAmount returns True.
            Dim ImporteCaja As Double = 0

            ' A row is added only when TryGetAmount succeeds for the record's 8320 field. The last
            ' amount column holds the negated amount and the other two are 0. Example: an amount
            ' of 50 gives 0, 0 and -50.
            If DbQueries.TryGetAmount(Connection, CLng(DR.Item(StringPool.DecodeString(8320))), ImporteCaja, False) Then
                Dr_Temp = TablaTemp.NewRow
                Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320))
                Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                ' This pool text marks the comment column of every row built from a TryGetAmount
                ' result, in this section and in the fourth query and full-listing sections.
                Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
                Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
                Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(7967))
                Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(8083))
                Dr_Temp.Item(StringPool.DecodeString(4404)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5913)) = -ImporteCaja
                Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
                Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
                TablaTemp.Rows.Add(Dr_Temp)
            End If

            ' A second, independent row is added when the 7992 field holds a positive value. Both
            ' amount columns take its negation, so 20 becomes -20 in each, and the middle column
            ' stays 0.
            If Not IsDBNull(DR.Item(StringPool.DecodeString(7992))) Then
                If DR.Item(StringPool.DecodeString(7992)) > 0 Then
                    Dr_Temp = TablaTemp.NewRow
                    Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                    Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                    Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(9780)
                    Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = ""
                    ' The 4456 column gets a pool text here, not the 8083 field used by ordinary
                    ' rows. The label column is cleared.
                    Dr_Temp.Item(StringPool.DecodeString(4456)) = StringPool.DecodeString(9833)
                    Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(7992))
                    Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                    Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(7992))
                    Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(9836)
                    Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(9841)
                    TablaTemp.Rows.Add(Dr_Temp)
                End If
            End If

        Loop

        DR.Close()

        ' The third query keeps the same date and terminal handling but has its own store,
        ' terminal and closing fragments. Every record adds exactly one row and is counted in
        ' TotalContado.
        SQL = StringPool.DecodeString(9902) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) &
            IIf(tiendaSel <> "", StringPool.DecodeString(11626) + tiendaSel + StringPool.DecodeString(1098), "") &
            IIf(TerminalListado > -1, StringPool.DecodeString(11703) + CStr(TerminalListado) + StringPool.DecodeString(1098), "") &
            StringPool.DecodeString(11772)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            TotalContado += 1
            Dr_Temp = TablaTemp.NewRow
            ' FacturasPeruChile chooses which of two pool labels fills this column.
            If FacturasPeruChile Then
                Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(11843)
            Else
                Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(11898)
            End If
            Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
            Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
            Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
            Dr_Temp.Item(StringPool.DecodeString(5830)) = ""
            Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
            Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(7967))
            If Not IsDBNull(DR.Item(StringPool.DecodeString(8048))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8048)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
                End If
            End If
            If Not IsDBNull(DR.Item(StringPool.DecodeString(8103))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8103)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
                End If
            End If

            ' The same amount split as the second query follows. Example: a total of 121 with
            ' partials 21 and 0 gives 100, 21 and 121.
            Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(8083))

            If impuestoincluido Then
                Dr_Temp.Item(StringPool.DecodeString(4404)) = DR.Item(StringPool.DecodeString(8138)) - (DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168)))
                Dr_Temp.Item(StringPool.DecodeString(5894)) = DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168))
                Dr_Temp.Item(StringPool.DecodeString(5913)) = DR.Item(StringPool.DecodeString(8138))
            Else
                Dr_Temp.Item(StringPool.DecodeString(4404)) = DR.Item(StringPool.DecodeString(8138)) - (DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168)))
                Dr_Temp.Item(StringPool.DecodeString(5894)) = DR.Item(StringPool.DecodeString(8151)) + DR.Item(StringPool.DecodeString(8168))
                Dr_Temp.Item(StringPool.DecodeString(5913)) = DR.Item(StringPool.DecodeString(8138))
            End If

            ' When the 8083 field equals 4, the comment column is replaced by a pool prefix
            ' followed by the record's 11984 field. The suffix checks that follow append to
            ' whatever text is there by then.
            If DR.Item(StringPool.DecodeString(8083)) = 4 Then
                Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & DR.Item(StringPool.DecodeString(11984))
            End If

            If ProgramType = StringPool.DecodeString(8189) Or ProgramType = StringPool.DecodeString(8196) Or ProgramType.Contains(StringPool.DecodeString(8217)) Or ProgramType.Contains(StringPool.DecodeString(8242)) Or ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
                If DbQueries.ExistsById(Connection, CLng(DR.Item(StringPool.DecodeString(8320)))) Then
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = Dr_Temp.Item(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
                End If
            End If

            If Not IsDBNull(DR.Item(StringPool.DecodeString(8048))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8048)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = Dr_Temp.Item(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
                End If
            End If

            If Not IsDBNull(DR.Item(StringPool.DecodeString(8103))) And Not IsDBNull(DR.Item(StringPool.DecodeString(8083))) Then
                If DR.Item(StringPool.DecodeString(8103)) > 0 And DR.Item(StringPool.DecodeString(8083)) > 0 Then
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = Dr_Temp.Item(StringPool.DecodeString(5830)) & StringPool.DecodeString(8372)
                End If
            End If

            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        DR.Close()

        ' The fourth query builds the same two optional rows per record as the second, using the
        ' third query's fragments. Each record is counted in TotalContado even when neither row is
        ' added.
        SQL = StringPool.DecodeString(12001) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) &
            IIf(tiendaSel <> "", StringPool.DecodeString(11626) + tiendaSel + StringPool.DecodeString(1098), "") &
            IIf(TerminalListado > -1, StringPool.DecodeString(11703) + CStr(TerminalListado) + StringPool.DecodeString(1098), "") &
            StringPool.DecodeString(11772)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            TotalContado += 1
            Dim ImporteCaja As Double = 0

            ' Same rule as the second query: a row appears only when TryGetAmount returns True,
            ' and it carries the negated amount in the last column only.
            If DbQueries.TryGetAmount(Connection, CLng(DR.Item(StringPool.DecodeString(8320))), ImporteCaja, False) Then
                Dr_Temp = TablaTemp.NewRow
                Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320))
                Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
                Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
                Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(7967))
                Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(8083))
                Dr_Temp.Item(StringPool.DecodeString(4404)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5913)) = -ImporteCaja
                Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
                Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
                TablaTemp.Rows.Add(Dr_Temp)
            End If

            ' Same rule as the second query: a positive 7992 field adds a row with that value
            ' negated in the net and total columns.
            If Not IsDBNull(DR.Item(StringPool.DecodeString(7992))) Then
                If DR.Item(StringPool.DecodeString(7992)) > 0 Then
                    Dr_Temp = TablaTemp.NewRow
                    Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                    Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                    Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(9780)
                    Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = ""
                    Dr_Temp.Item(StringPool.DecodeString(4456)) = StringPool.DecodeString(9833)
                    Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(7992))
                    Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                    Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(7992))
                    Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(9836)
                    Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(9841)
                    TablaTemp.Rows.Add(Dr_Temp)
                End If
            End If

        Loop

        DR.Close()

        ' This block runs only for a full listing. The outer query uses the date range in two
        ' places and adds the terminal fragment when TerminalListado is above -1. The store
        ' fragment is added only when IsMigration is set and tiendaSel is non-empty, so outside
        ' that case these records are not filtered by store.
        If FullListing Then

            SQL = StringPool.DecodeString(13347) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(14625) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(14746) &
                IIf(TerminalListado > -1, StringPool.DecodeString(14755) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
            If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(14844) + tiendaSel + StringPool.DecodeString(14941) + tiendaSel + StringPool.DecodeString(1098)
            SQL += StringPool.DecodeString(15000)

            DR = Connection.ConsultaBD_DataTableReader(SQL)

            Do While DR.Read

                ' Each outer record is counted once, however many inner lines it has.
                TotalContado += 1
                ' The inner query is built by appending the outer record's 7899 field, so one
                ' line-level query runs per outer record. Each inner record becomes one row.
                SQL = StringPool.DecodeString(15033) & DR.Item(StringPool.DecodeString(7899))
                DR2 = Connection.ConsultaBD_DataTableReader(SQL)

                Do While DR2.Read

                    Dr_Temp = TablaTemp.NewRow
                    ' When the outer record has no 7878 date, the 1726 field is used instead.
                    If IsDBNull(DR.Item(StringPool.DecodeString(7878))) Then
                        Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(1726))
                    Else
                        Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                    End If
                    Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                    Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                    ' The comment column combines the inner record's 15158 field, a pool separator
                    ' and its 11984 field.
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = DR2.Item(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & DR2.Item(StringPool.DecodeString(11984))
                    Dr_Temp.Item(StringPool.DecodeString(5868)) = DR2.Item(StringPool.DecodeString(15182))
                    ' When the inner 15211 field is -1, the column text comes from
                    ' DbQueries.JoinRowValues instead. That call receives the outer 8320 id, the
                    ' inner 15234 id and the inner 15247 text.
                    If DR2.Item(StringPool.DecodeString(15211)) = -1 Then
                        Dr_Temp.Item(StringPool.DecodeString(5868)) = DbQueries.JoinRowValues(Connection, CLng(DR.Item(StringPool.DecodeString(8320))), CLng(DR2.Item(StringPool.DecodeString(15234))), CStr(DR2.Item(StringPool.DecodeString(15247))), False)
                    End If
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(7967))
                    Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(8083))
                    ' Amounts come from the inner line, not the outer record. The net column is
                    ' the line total minus its two partials, and the middle column is their sum.
                    Dr_Temp.Item(StringPool.DecodeString(4404)) = DR2.Item(StringPool.DecodeString(8138)) - (DR2.Item(StringPool.DecodeString(8151)) + DR2.Item(StringPool.DecodeString(8168)))
                    Dr_Temp.Item(StringPool.DecodeString(5894)) = DR2.Item(StringPool.DecodeString(8151)) + DR2.Item(StringPool.DecodeString(8168))
                    Dr_Temp.Item(StringPool.DecodeString(5913)) = DR2.Item(StringPool.DecodeString(8138))

                    ' The inner 15247 field selects a running total. Three values add the line
                    ' total to TotalIngresoCaja and the 15158 field to TotalImporteTarjeta, but
                    ' only when the 15234 field is not 2. One value feeds TotalImporteCompraVale
                    ' and TotalImporteContado, three values feed TotalSaldoCuenta, and one feeds
                    ' TotalImporteRetorno. Any other value changes no total, but the row is still
                    ' added.
                    Select Case DR2.Item(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                            If DR2.Item(StringPool.DecodeString(15234)) <> 2 Then
                                TotalIngresoCaja = TotalIngresoCaja + DR2.Item(StringPool.DecodeString(8138))
                                TotalImporteTarjeta = TotalImporteTarjeta + 1 * DR2.Item(StringPool.DecodeString(15158))
                            End If
                        Case StringPool.DecodeString(15279)
                            TotalImporteCompraVale = TotalImporteCompraVale + DR2.Item(StringPool.DecodeString(8138))
                            If ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
                                ' For these ProgramType substrings, the per-unit value comes from
                                ' GetNumericValueFiltered, using the 15282 field or a pool default
                                ' when that field is null. Otherwise it comes from GetDoubleById.
                                ' Either value is multiplied by the 15158 field, so a value of 2.5
                                ' with a 15158 field of 4 adds 10.
                                TotalImporteContado = TotalImporteContado + DbQueries.GetNumericValueFiltered(Connection, CLng(DR2.Item(StringPool.DecodeString(15234))), IIf(IsDBNull(DR2.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), DR2.Item(StringPool.DecodeString(15282)))) * DR2.Item(StringPool.DecodeString(15158))
                            Else
                                TotalImporteContado = TotalImporteContado + DbQueries.GetDoubleById(Connection, CLng(DR2.Item(StringPool.DecodeString(15234)))) * DR2.Item(StringPool.DecodeString(15158))
                            End If
                        Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                            TotalSaldoCuenta = TotalSaldoCuenta + DR2.Item(StringPool.DecodeString(8138))
                        Case StringPool.DecodeString(15337)
                            TotalImporteRetorno = TotalImporteRetorno + DR2.Item(StringPool.DecodeString(8138))
                    End Select

                    ' Every inner line row gets the same pool values in these two columns,
                    ' whichever total it fed.
                    Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                    Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)
                    TablaTemp.Rows.Add(Dr_Temp)

                Loop

                ' After the inner lines, the same optional amount row as in the second query is
                ' added once per outer record. Here its 5868 column takes the 15390 field.
                Dim ImporteCaja As Double = 0

                If DbQueries.TryGetAmount(Connection, CLng(DR.Item(StringPool.DecodeString(8320))), ImporteCaja, False) Then
                    Dr_Temp = TablaTemp.NewRow
                    Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                    Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                    Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
                    Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(15390))
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(7967))
                    Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(8083))
                    Dr_Temp.Item(StringPool.DecodeString(4404)) = 0
                    Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                    Dr_Temp.Item(StringPool.DecodeString(5913)) = -ImporteCaja
                    Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
                    Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
                    TablaTemp.Rows.Add(Dr_Temp)
                End If

                ' A positive 15407 field adds one more row with that amount negated in the net and
                ' total columns. Example: 15 becomes -15 in each, with 0 in the middle column.
                If DR.Item(StringPool.DecodeString(15407)) > 0 Then
                    Dr_Temp = TablaTemp.NewRow
                    Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                    Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320))
                    Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                    Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(9780)
                    Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
                    Dr_Temp.Item(StringPool.DecodeString(5881)) = ""
                    Dr_Temp.Item(StringPool.DecodeString(4456)) = StringPool.DecodeString(9833)
                    Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(15407))
                    Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                    Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(15407))
                    Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(9836)
                    Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(9841)
                    TablaTemp.Rows.Add(Dr_Temp)
                End If

            Loop

        End If

        ' The terminal fragment is added when TerminalListado is above -1. The store fragment,
        ' which repeats tiendaSel five times, is added only when IsMigration is set. Each record
        ' adds one row, and its 5958 amount is added to TotalImporteCheque.
        SQL = StringPool.DecodeString(15428) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) &
            IIf(TerminalListado > -1, StringPool.DecodeString(16798) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
        If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(16855) + tiendaSel + StringPool.DecodeString(16924) + tiendaSel + StringPool.DecodeString(16999) + tiendaSel + StringPool.DecodeString(17066) + tiendaSel + StringPool.DecodeString(17133) + tiendaSel + StringPool.DecodeString(1098)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            Dr_Temp = TablaTemp.NewRow
            Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(1726))
            Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(17198))
            Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(17198))
            Dr_Temp.Item(StringPool.DecodeString(5802)) = DR.Item(StringPool.DecodeString(17215))
            Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
            ' The comment column is a pool prefix followed by the record's 17291 field. Other
            ' columns come from fields this section alone reads, such as 17198, 17215, 17314 and
            ' 17331.
            Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(17236) & DR.Item(StringPool.DecodeString(17291))
            Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(17314))
            Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(17331))
            Dr_Temp.Item(StringPool.DecodeString(4404)) = DR.Item(StringPool.DecodeString(5958))
            Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
            Dr_Temp.Item(StringPool.DecodeString(5913)) = DR.Item(StringPool.DecodeString(5958))
            Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(17352)
            Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(17355)
            Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(5935))
            ' The positive amount is added unchanged. The row itself carries the same positive
            ' amount in the net and total columns and 0 in between.
            TotalImporteCheque = TotalImporteCheque + DR.Item(StringPool.DecodeString(5958))
            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        ' The outer query selects records whose lines are later subtracted from the running
        ' totals. The store filter applies only under IsMigration and uses tiendaSel three times;
        ' the closing fragment is appended last.
        SQL = StringPool.DecodeString(17410) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(18124) &
            IIf(TerminalListado > -1, StringPool.DecodeString(18193) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
        If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(18254) + tiendaSel + StringPool.DecodeString(18327) + tiendaSel + StringPool.DecodeString(18390) + tiendaSel + StringPool.DecodeString(1098)
        SQL += StringPool.DecodeString(15000)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Dim TipoDocumento As String
        Dim Cantidad1 As Double
        Dim Cantidad2 As Double
        Dim CantidadTotal As Double

        Do While DR.Read

            ' One inner query runs per outer record, keyed by the 7899 field. It is narrowed by
            ' store when IsMigration is set and tiendaSel is non-empty.
            SQL = StringPool.DecodeString(18455) & DR.Item(StringPool.DecodeString(7899))
            If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(18554) + tiendaSel + StringPool.DecodeString(1098)
            DR2 = Connection.ConsultaBD_DataTableReader(SQL)

            Do While DR2.Read

                Dr_Temp = TablaTemp.NewRow
                Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
                Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(8320))
                ' The 5787 column here is the outer 8320 id joined by a pool separator to the
                ' 18604 field. The other sections repeat the id alone.
                Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(18597) & DR.Item(StringPool.DecodeString(18604))
                Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
                Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
                Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & DR2.Item(StringPool.DecodeString(11984))
                Dr_Temp.Item(StringPool.DecodeString(5868)) = DR2.Item(StringPool.DecodeString(15182))
                Dr_Temp.Item(StringPool.DecodeString(5881)) = DR.Item(StringPool.DecodeString(7967))
                Dr_Temp.Item(StringPool.DecodeString(4456)) = DR.Item(StringPool.DecodeString(8083))

                ' A DBNull 18642 field is treated as the pool default 18681, which selects the
                ' branches that read the raw amounts.
                TipoDocumento = CStr(IIf(IsDBNull(DR.Item(StringPool.DecodeString(18642))), StringPool.DecodeString(18681), DR.Item(StringPool.DecodeString(18642))))
                ' Each amount first goes through a Math method that is called by name through late
                ' binding, and the result is converted to Double. The default document branches
                ' read the raw fields again, so only the other branches use these results.
                Cantidad1 = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringPool.DecodeString(18686), New Object() {DR2.Item(StringPool.DecodeString(8151))}, Nothing, Nothing, Nothing))
                Cantidad2 = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringPool.DecodeString(18686), New Object() {DR2.Item(StringPool.DecodeString(8168))}, Nothing, Nothing, Nothing))
                CantidadTotal = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringPool.DecodeString(18686), New Object() {DR2.Item(StringPool.DecodeString(8138))}, Nothing, Nothing, Nothing))

                ' Tax included, default document type: a total of 121 with partials 21 and 0 gives
                ' 100, 21 and 121, while a total of -121 gives -100, -21 and -121. Other document
                ' types are negated: values of 121, 21 and 0 after the Math call give -100, -21
                ' and -121.
                If impuestoincluido Then
                    If TipoDocumento = StringPool.DecodeString(18681) Then
                        Cantidad1 = CDbl(DR2.Item(StringPool.DecodeString(8151)))
                        Cantidad2 = CDbl(DR2.Item(StringPool.DecodeString(8168)))
                        CantidadTotal = CDbl(DR2.Item(StringPool.DecodeString(8138)))
                        If CantidadTotal > 0 Then
                            Dr_Temp.Item(StringPool.DecodeString(4404)) = CantidadTotal - Cantidad1 - Cantidad2
                            Dr_Temp.Item(StringPool.DecodeString(5894)) = Cantidad1 + Cantidad2
                            Dr_Temp.Item(StringPool.DecodeString(5913)) = CantidadTotal
                        Else
                            Dr_Temp.Item(StringPool.DecodeString(4404)) = CantidadTotal + Cantidad1 + Cantidad2
                            Dr_Temp.Item(StringPool.DecodeString(5894)) = -Cantidad1 - Cantidad2
                            Dr_Temp.Item(StringPool.DecodeString(5913)) = CantidadTotal
                        End If
                    Else
                        Dr_Temp.Item(StringPool.DecodeString(4404)) = -CantidadTotal + Cantidad1 + Cantidad2
                        Cantidad1 *= -1
                        Cantidad2 *= -1
                        Dr_Temp.Item(StringPool.DecodeString(5894)) = Cantidad1 + Cantidad2
                        Dr_Temp.Item(StringPool.DecodeString(5913)) = -CantidadTotal
                    End If
                Else
                    ' Without tax included, the record total becomes the net part and the partials
                    ' are added on top. A total of 100 with partials 21 and 0 gives 100, 21 and
                    ' 121, and -100 gives -100, -21 and -121. Other document types turn values of
                    ' 100, 21 and 0 into -100, -21 and -121.
                    If TipoDocumento = StringPool.DecodeString(18681) Then
                        Cantidad1 = CDbl(DR2.Item(StringPool.DecodeString(8151)))
                        Cantidad2 = CDbl(DR2.Item(StringPool.DecodeString(8168)))
                        CantidadTotal = CDbl(DR2.Item(StringPool.DecodeString(8138)))
                        If CantidadTotal > 0 Then
                            Dr_Temp.Item(StringPool.DecodeString(4404)) = CantidadTotal
                            Dr_Temp.Item(StringPool.DecodeString(5894)) = Cantidad1 + Cantidad2
                            Dr_Temp.Item(StringPool.DecodeString(5913)) = CantidadTotal + Cantidad1 + Cantidad2
                        Else
                            Dr_Temp.Item(StringPool.DecodeString(4404)) = CantidadTotal
                            Dr_Temp.Item(StringPool.DecodeString(5894)) = -Cantidad1 - Cantidad2
                            Dr_Temp.Item(StringPool.DecodeString(5913)) = CantidadTotal - Cantidad1 - Cantidad2
                        End If
                    Else
                        Dr_Temp.Item(StringPool.DecodeString(4404)) = -CantidadTotal
                        Cantidad1 *= -1
                        Cantidad2 *= -1
                        Dr_Temp.Item(StringPool.DecodeString(5894)) = Cantidad1 + Cantidad2
                        Dr_Temp.Item(StringPool.DecodeString(5913)) = -CantidadTotal + Cantidad1 + Cantidad2
                    End If
                End If

                ' Mirrors the full-listing Select Case but subtracts, so these lines reduce the
                ' same totals. Here the three-value group is subtracted without the test on the
                ' 15234 field.
                Select Case DR2.Item(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                        TotalIngresoCaja = TotalIngresoCaja - DR2.Item(StringPool.DecodeString(8138))
                        TotalImporteTarjeta = TotalImporteTarjeta - 1 * DR2.Item(StringPool.DecodeString(15158))
                    Case StringPool.DecodeString(15279)
                        TotalImporteCompraVale = TotalImporteCompraVale - DR2.Item(StringPool.DecodeString(8138))
                        If ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
                            ' The per-unit value is chosen by the same ProgramType rule as in the
                            ' full listing, and the product is subtracted. Example: a value of 2.5
                            ' with a 15158 field of 4 takes 10 off TotalImporteContado.
                            TotalImporteContado = TotalImporteContado - DbQueries.GetNumericValueFiltered(Connection, CLng(DR2.Item(StringPool.DecodeString(15234))), IIf(IsDBNull(DR2.Item(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), DR2.Item(StringPool.DecodeString(15282)))) * DR2.Item(StringPool.DecodeString(15158))
                        Else
                            TotalImporteContado = TotalImporteContado - DbQueries.GetDoubleById(Connection, CLng(DR2.Item(StringPool.DecodeString(15234)))) * DR2.Item(StringPool.DecodeString(15158))
                        End If
                    Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                        TotalSaldoCuenta = TotalSaldoCuenta - DR2.Item(StringPool.DecodeString(8138))
                    Case StringPool.DecodeString(15337)
                        TotalImporteRetorno = TotalImporteRetorno - DR2.Item(StringPool.DecodeString(8138))
                End Select

                ' For the 18693 value of the 15247 field, the comment column is replaced with a
                ' different pool prefix before the 11984 field.
                If DR2.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(18693) Then
                    Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(18698) & DR2.Item(StringPool.DecodeString(11984))
                End If

                Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)

                ' A False 18738 field picks one label. Otherwise FacturasPeruChile chooses between
                ' two others.
                If DR.Item(StringPool.DecodeString(18738)) = False Then
                    Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(18771)
                Else
                    If FacturasPeruChile Then
                        Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(18882)
                    Else
                        Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(18997)
                    End If
                End If

                TablaTemp.Rows.Add(Dr_Temp)

            Loop

        Loop

        ' Each record adds a row with its 5958 amount negated in the net and total columns and
        ' adds the positive amount to TotalImportePagare. So 30 appears as -30 in the row and +30
        ' in the total. The store filter is added only under IsMigration.
        SQL = StringPool.DecodeString(19112) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) &
            IIf(TerminalListado > -1, StringPool.DecodeString(19468) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
        If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(18554) + tiendaSel + StringPool.DecodeString(1098)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            Dr_Temp = TablaTemp.NewRow
            Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(1726))
            Dr_Temp.Item(StringPool.DecodeString(4360)) = 0
            Dr_Temp.Item(StringPool.DecodeString(5787)) = 0
            Dr_Temp.Item(StringPool.DecodeString(5802)) = ""
            Dr_Temp.Item(StringPool.DecodeString(5815)) = ""
            Dr_Temp.Item(StringPool.DecodeString(5830)) = DR.Item(StringPool.DecodeString(1822))
            Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(5935))
            Dr_Temp.Item(StringPool.DecodeString(5881)) = ""
            Dr_Temp.Item(StringPool.DecodeString(4456)) = ""
            ' The row carries the negated amount while the total below keeps the positive one.
            Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(5958))
            Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
            Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(5958))
            Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(19513)
            Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(19516)
            TotalImportePagare = TotalImportePagare + DR.Item(StringPool.DecodeString(5958))
            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        ' Runs only for a single-day range. Rows take the same negated form and their amounts sum
        ' into TotalImporteOtros.
        If FromDate = ToDate Then

            SQL = StringPool.DecodeString(19545) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(19921) &
                IIf(TerminalListado > -1, StringPool.DecodeString(19928) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
            If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(18554) + tiendaSel + StringPool.DecodeString(1098)

            DR = Connection.ConsultaBD_DataTableReader(SQL)

            Do While DR.Read

                Dr_Temp = TablaTemp.NewRow
                Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(1726))
                Dr_Temp.Item(StringPool.DecodeString(4360)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5787)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5802)) = ""
                Dr_Temp.Item(StringPool.DecodeString(5815)) = ""
                Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(19979)
                Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(5935))
                Dr_Temp.Item(StringPool.DecodeString(5881)) = ""
                Dr_Temp.Item(StringPool.DecodeString(4456)) = ""
                Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(5958))
                Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
                Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(5958))
                Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(19996)
                Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(19999)
                TotalImporteOtros = TotalImporteOtros + DR.Item(StringPool.DecodeString(5958))
                TablaTemp.Rows.Add(Dr_Temp)

            Loop

        End If

        ' These three queries add rows only and change no total. Each row has -1 in the 4456
        ' column and the negated 20724 or 21614 field in the net and total columns. The first and
        ' third share a base text but end with different fragments and read different amount
        ' fields.
        SQL = StringPool.DecodeString(20034) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(20520) &
            IIf(TerminalListado > -1, StringPool.DecodeString(20579) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
        If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(18554) + tiendaSel + StringPool.DecodeString(1098)
        SQL += StringPool.DecodeString(15000)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            Dr_Temp = TablaTemp.NewRow
            Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
            Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
            Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
            Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(20644)
            Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
            Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(20695)
            Dr_Temp.Item(StringPool.DecodeString(4456)) = -1
            Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(20724))
            Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
            Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(20724))
            Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(20759)
            Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(20764)
            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        ' Same row shape as the previous section, with its own base text, terminal fragment and
        ' label in the 1912 column.
        SQL = StringPool.DecodeString(20835) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(20520) &
            IIf(TerminalListado > -1, StringPool.DecodeString(21333) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
        If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(18554) + tiendaSel + StringPool.DecodeString(1098)
        SQL += StringPool.DecodeString(15000)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            Dr_Temp = TablaTemp.NewRow
            Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
            Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
            Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
            Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(20644)
            Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
            Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(20695)
            Dr_Temp.Item(StringPool.DecodeString(4456)) = -1
            Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(20724))
            Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
            Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(20724))
            Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(20759)
            Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(21402)
            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        ' This query reuses the first base text with another closing fragment. It reads the 21614
        ' field, negated, as the amount, and its comment, label and type columns use their own
        ' pool texts.
        SQL = StringPool.DecodeString(20034) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(21475) &
            IIf(TerminalListado > -1, StringPool.DecodeString(20579) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
        If IsMigration And tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(18554) + tiendaSel + StringPool.DecodeString(1098)
        SQL += StringPool.DecodeString(15000)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            Dr_Temp = TablaTemp.NewRow
            Dr_Temp.Item(StringPool.DecodeString(5774)) = DR.Item(StringPool.DecodeString(7878))
            Dr_Temp.Item(StringPool.DecodeString(4360)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5787)) = DR.Item(StringPool.DecodeString(7899))
            Dr_Temp.Item(StringPool.DecodeString(5802)) = IIf(DR.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), DR.Item(StringPool.DecodeString(1767)))
            Dr_Temp.Item(StringPool.DecodeString(5815)) = IIf(DR.Item(StringPool.DecodeString(7929)).ToString.Length = 0, "", DR.Item(StringPool.DecodeString(7929)))
            Dr_Temp.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(21534)
            Dr_Temp.Item(StringPool.DecodeString(5868)) = DR.Item(StringPool.DecodeString(7950))
            Dr_Temp.Item(StringPool.DecodeString(5881)) = StringPool.DecodeString(21585)
            Dr_Temp.Item(StringPool.DecodeString(4456)) = -1
            Dr_Temp.Item(StringPool.DecodeString(4404)) = -DR.Item(StringPool.DecodeString(21614))
            Dr_Temp.Item(StringPool.DecodeString(5894)) = 0
            Dr_Temp.Item(StringPool.DecodeString(5913)) = -DR.Item(StringPool.DecodeString(21614))
            Dr_Temp.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(21649)
            Dr_Temp.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(21654)
            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        ' One Update inserts every row added above through the command builder's insert command,
        ' and registros receives the count it reports.
        registros = Dap.Update(TablaTemp)

        ' The other two groups are added in here, so 100 + 20 + 5 writes 125.
        TotalIngresoCaja = TotalIngresoCaja + TotalSaldoCuenta + TotalImporteRetorno

        ' Each total is converted with CStr, which formats by the current culture. A pool
        ' substring in that text is replaced before it is appended to the statement.
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(21725) + Replace(CStr(TotalIngresoCaja), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(21795) + Replace(CStr(TotalImporteCompraVale), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        BaseDatos.GrabacionBD(StringPool.DecodeString(21862) + Replace(CStr(TotalImporteContado), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(21925) + Replace(CStr(TotalImporteTarjeta), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' TotalCobrado is 0 here unless the single-day summary row was built.
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(21988) + Replace(CStr(TotalCobrado), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' TotalContado is a Long, so its text has no fractional part before the same replacement
        ' is applied.
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(22053) + Replace(CStr(TotalContado), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(22118) + Replace(CStr(TotalImportePagare), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(22183) + Replace(CStr(TotalImporteCheque), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' The dates are added with ToShortDateString, so their text follows the current culture's
        ' short date pattern. Emp_Nombre and espacio are inserted between pool texts.
        registros = BaseDatos.GrabacionBD(StringPool.DecodeString(1970) + Emp_Nombre + StringPool.DecodeString(2031) + espacio + StringPool.DecodeString(22248) + FromDate.ToShortDateString + StringPool.DecodeString(22313) + ToDate.ToShortDateString + StringPool.DecodeString(7637))

        ' The store value is written only when IsMigration is set.
        If IsMigration Then
            registros = BaseDatos.GrabacionBD(StringPool.DecodeString(2282) + tiendaSel + StringPool.DecodeString(1098))
        End If

        BaseDatos.GrabacionBD(StringPool.DecodeString(22378))

        ' Reset drops both rows and columns, so the next Fill loads the schema of a different
        ' select instead of keeping the first table's columns.
        TablaTemp.Reset()
        Dap = New OleDb.OleDbDataAdapter(StringPool.DecodeString(22429), ConexionOleDb)
        DCP = New OleDb.OleDbCommandBuilder(Dap)
        Dap.InsertCommand = DCP.GetInsertCommand(True)
        registros_fill = Dap.Fill(TablaTemp)

        ' The terminal fragment is added when TerminalListado is above -1. Unlike most queries
        ' above, the store fragment is added whenever tiendaSel is non-empty, regardless of
        ' IsMigration.
        SQL = StringPool.DecodeString(22480) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637) &
            IIf(TerminalListado > -1, StringPool.DecodeString(22928) + CStr(TerminalListado) + StringPool.DecodeString(1098), "")
        If tiendaSel <> "" Then SQL = SQL + StringPool.DecodeString(22991) + tiendaSel + StringPool.DecodeString(1098)

        DR = Connection.ConsultaBD_DataTableReader(SQL)

        Do While DR.Read

            Dr_Temp = TablaTemp.NewRow
            ' Each record copies four fields into the second table. The column names must match
            ' that table's schema, loaded by the Fill just above.
            Dr_Temp.Item(StringPool.DecodeString(1944)) = DR.Item(StringPool.DecodeString(1726))
            Dr_Temp.Item(StringPool.DecodeString(1957)) = DR.Item(StringPool.DecodeString(23030))
            Dr_Temp.Item(StringPool.DecodeString(1754)) = DR.Item(StringPool.DecodeString(23039))
            Dr_Temp.Item(StringPool.DecodeString(5802)) = DR.Item(StringPool.DecodeString(23052))
            TablaTemp.Rows.Add(Dr_Temp)

        Loop

        ' Inserts the second table's new rows in one call.
        registros = Dap.Update(TablaTemp)

        ' Uses the same ProgramType list as the earlier suffix test plus one more substring. Only
        ' then do the three queries below run; they write each record with GrabacionBD instead of
        ' through an adapter.
        If ProgramType = StringPool.DecodeString(8189) Or ProgramType = StringPool.DecodeString(8196) Or ProgramType.Contains(StringPool.DecodeString(8217)) Or ProgramType.Contains(StringPool.DecodeString(8242)) Or ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(23075)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then

            ' This query has only the date range. There is no store or terminal fragment.
            SQL = StringPool.DecodeString(23092) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(24194)

            DR = Connection.ConsultaBD_DataTableReader(SQL)

            Do While DR.Read

                ' Referencia takes the 24348 field when it is non-null and the 24389 field is
                ' above -1. A non-null 24447 field replaces it, and with neither it stays empty.
                Dim Referencia As String = ""
                If Not IsDBNull(DR.Item(StringPool.DecodeString(24348))) Then
                    If DR.Item(StringPool.DecodeString(24389)) > -1 Then
                        Referencia = StringPool.DecodeString(24430) & DR.Item(StringPool.DecodeString(24348))
                    End If
                End If
                If Not IsDBNull(DR.Item(StringPool.DecodeString(24447))) Then
                    Referencia = StringPool.DecodeString(24430) & DR.Item(StringPool.DecodeString(24447))
                End If

                ' Nombre joins two fields with a pool separator. If the result is blank after
                ' Trim, a pool default name is used instead.
                Dim Nombre As String = DR.Item(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & DR.Item(StringPool.DecodeString(4298))
                If Trim(Nombre) = "" Then Nombre = StringPool.DecodeString(24486)

                ' Each record becomes one statement whose values are joined with pool separators.
                ' It differs from the next section's statement only in the pool text before the
                ' closing fragment.
                registros = BaseDatos.GrabacionBD(StringPool.DecodeString(24519) & DR.Item(StringPool.DecodeString(24761)) & StringPool.DecodeString(24772) & DR.Item(StringPool.DecodeString(24779)) & StringPool.DecodeString(24796) & Nombre & StringPool.DecodeString(24803) &
                    DR.Item(StringPool.DecodeString(17291)) & StringPool.DecodeString(24840) & DR.Item(StringPool.DecodeString(15390)) & StringPool.DecodeString(24840) & DR.Item(StringPool.DecodeString(24847)) & StringPool.DecodeString(24840) & Referencia &
                    StringPool.DecodeString(24840) & StringPool.DecodeString(24866) & StringPool.DecodeString(24883))

            Loop

            ' The second query of this block has its own base and closing texts. The Referencia
            ' and Nombre rules are the same as above.
            SQL = StringPool.DecodeString(24888) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(26010)

            DR = Connection.ConsultaBD_DataTableReader(SQL)

            Do While DR.Read

                Dim Referencia As String = ""
                If Not IsDBNull(DR.Item(StringPool.DecodeString(24348))) Then
                    If DR.Item(StringPool.DecodeString(24389)) > -1 Then
                        Referencia = StringPool.DecodeString(24430) & DR.Item(StringPool.DecodeString(24348))
                    End If
                End If
                If Not IsDBNull(DR.Item(StringPool.DecodeString(24447))) Then
                    Referencia = StringPool.DecodeString(24430) & DR.Item(StringPool.DecodeString(24447))
                End If

                Dim Nombre As String = DR.Item(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & DR.Item(StringPool.DecodeString(4298))
                If Trim(Nombre) = "" Then Nombre = StringPool.DecodeString(24486)

                registros = BaseDatos.GrabacionBD(StringPool.DecodeString(24519) & DR.Item(StringPool.DecodeString(24761)) & StringPool.DecodeString(24772) & DR.Item(StringPool.DecodeString(24779)) & StringPool.DecodeString(24796) & Nombre & StringPool.DecodeString(24803) &
                    DR.Item(StringPool.DecodeString(17291)) & StringPool.DecodeString(24840) & DR.Item(StringPool.DecodeString(15390)) & StringPool.DecodeString(24840) & DR.Item(StringPool.DecodeString(24847)) & StringPool.DecodeString(24840) & Referencia &
                    StringPool.DecodeString(24840) & StringPool.DecodeString(26164) & StringPool.DecodeString(24883))

            Loop

            ' In the third query of this block, Referencia depends only on the 24348 field being
            ' non-null, with no check on the 24389 field.
            SQL = StringPool.DecodeString(26179) + Format(FromDate, FormatoFecha) + StringPool.DecodeString(1021) + Format(ToDate, FormatoFecha) + StringPool.DecodeString(7637)

            DR = Connection.ConsultaBD_DataTableReader(SQL)

            Do While DR.Read

                Dim Referencia As String = ""
                If Not IsDBNull(DR.Item(StringPool.DecodeString(24348))) Then
                    Referencia = StringPool.DecodeString(24430) & DR.Item(StringPool.DecodeString(24348))
                End If

                Dim Nombre As String = DR.Item(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & DR.Item(StringPool.DecodeString(4298))
                If Trim(Nombre) = "" Then Nombre = StringPool.DecodeString(24486)

                ' This statement uses another template, which places the 18604 field both after
                ' the 24761 field and before the 15390 field.
                registros = BaseDatos.GrabacionBD(StringPool.DecodeString(27139) & DR.Item(StringPool.DecodeString(24761)) & StringPool.DecodeString(27359) & DR.Item(StringPool.DecodeString(18604)) & StringPool.DecodeString(27359) & Nombre & StringPool.DecodeString(27368) &
                    DR.Item(StringPool.DecodeString(18604)) & StringPool.DecodeString(24840) & DR.Item(StringPool.DecodeString(15390)) & StringPool.DecodeString(24840) & DR.Item(StringPool.DecodeString(27411)) & StringPool.DecodeString(24840) & Referencia &
                    StringPool.DecodeString(24883))

            Loop

        End If

    End Sub

End Class
