' Builds a sales listing into a reporting database from a series of queries on SalesDatabase over
' the Desde–Hasta range, narrowed to one store when tiendaSel is non-empty. Each result row is
' copied into a DataTable that an OleDb adapter loaded from conexionInformes, and Update then
' writes the new rows back. Local Double totals are gathered both from single-value queries and
' inside the row loops, and after the first Update they are written with bdInformes.GrabacionBD
' statements. The same table object is then reset, reloaded from a second source and filled from
' one more query. When idiomaTrad differs from a pooled value, a final block of statements is
' written using values from DbQueries.GetOrCreateValue.
Imports Resources

Partial Public Class Listados_Ventas
    ''' <summary>
    ''' Takes no arguments and returns nothing; every input comes from class members (Desde, Hasta,
    ''' tiendaSel, List_Completo, impuestoincluido, migracion, idiomaTrad, Emp_Nombre, espacio,
    ''' _dateFormat), so these must be set before the call. The result exists only as rows and
    ''' statements sent to the reporting connection.
    ''' </summary>
    Sub CrearListadoVentasxServicios()
        Dim consulta As String = ""

        Dim Registro As DataTableReader

        ' Each total starts at zero, so a query that returns no row, or a row holding DBNull where
        ' that is checked, leaves 0 in the value written at the end.
        Dim T_VentasImpTotLOC As Double = 0
        Dim T_VentasImpDesLOC As Double = 0
        Dim T_NumArticulosLOC As Double = 0
        Dim T_VentasImpNetoLOC As Double = 0
        Dim T_VentasDevuLOC As Double = 0
        Dim T_VentasMenoresLOC As Double = 0
        Dim T_VentasMayoresLOC As Double = 0

        ' This statement runs through bdInformes before the adapter reads the table, so whatever
        ' it does to the reporting data happens before Fill sees it.
        bdInformes.GrabacionBD(StringPool.DecodeString(121))
        Dim ds As New DataTable
        Dim da As System.Data.OleDb.OleDbDataAdapter
        ' The adapter's select text comes from the pool and runs on conexionInformes. The command
        ' builder derives the insert command from that select, and True makes it name parameters
        ' after the columns.
        da = New System.Data.OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cb As New System.Data.OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill loads any rows already present with state Unchanged, so the later Update inserts
        ' only the rows the loops add with Rows.Add.
        Dim nRegs As Integer = da.Fill(ds)

        ' The total read here is filled only when the range is a single day; for a longer range
        ' T_VentasImpTotLOC stays 0 in the statement written later.
        If Desde = Hasta Then
            consulta = StringPool.DecodeString(5224) & Format(Desde, _dateFormat) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)

            Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            If Registro.Read Then
                T_VentasImpTotLOC = Registro.Item(StringPool.DecodeString(5958))
            End If
        End If

        ' Both dates are formatted with _dateFormat for the query text. The store fragment is
        ' appended only when tiendaSel is non-empty, so an empty tiendaSel queries every store.
        consulta = StringPool.DecodeString(119194) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(40483)

        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If Registro.Read Then
            ' IIf turns DBNull into 0 before adding. The same column is added from up to three
            ' queries, so the result is a sum: results 10.5, 2 and DBNull give 12.5.
            T_VentasImpDesLOC += IIf(IsDBNull(Registro.Item(StringPool.DecodeString(8320))), 0, Registro.Item(StringPool.DecodeString(8320)))
        End If
        Registro.Close()

        consulta = StringPool.DecodeString(119380) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(40483)

        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If Registro.Read Then
            T_VentasImpDesLOC += IIf(IsDBNull(Registro.Item(StringPool.DecodeString(8320))), 0, Registro.Item(StringPool.DecodeString(8320)))
        End If
        Registro.Close()

        ' List_Completo switches on a third query for this total and, further down, a third row
        ' loop; without it both are skipped.
        If List_Completo Then
            consulta = StringPool.DecodeString(119574) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(14844) & tiendaSel & StringPool.DecodeString(40483)

            Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            If Registro.Read Then
                T_VentasImpDesLOC += IIf(IsDBNull(Registro.Item(StringPool.DecodeString(8320))), 0, Registro.Item(StringPool.DecodeString(8320)))
            End If
            Registro.Close()
        End If

        ' Main row query. With a store selected, tiendaSel goes into the filter three times; two
        ' fixed fragments are then appended whether or not a store was chosen.
        consulta = StringPool.DecodeString(119808) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(40483)
        consulta &= StringPool.DecodeString(121108)
        consulta &= StringPool.DecodeString(7778)

        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)

        ' Each result row becomes one new DataRow. Columns 4360 and 5787 both take the same source
        ' column here, unlike the fourth loop, where 5787 gets a combined value.
        While Registro.Read()
            Dim Fila As DataRow = ds.NewRow
            Fila(StringPool.DecodeString(5774)) = Registro.Item(StringPool.DecodeString(7878))
            Fila(StringPool.DecodeString(4360)) = Registro.Item(StringPool.DecodeString(7899))
            Fila(StringPool.DecodeString(5787)) = Registro.Item(StringPool.DecodeString(7899))
            Fila(StringPool.DecodeString(5802)) = Registro.Item(StringPool.DecodeString(1767))
            ' Column 37425 is copied from the source here, but the Else branch below overwrites it
            ' when impuestoincluido is False.
            Fila(StringPool.DecodeString(37425)) = Registro.Item(StringPool.DecodeString(85374))
            Fila(StringPool.DecodeString(1835)) = Registro.Item(StringPool.DecodeString(15234))
            Fila(StringPool.DecodeString(84199)) = Registro.Item(StringPool.DecodeString(15158))
            Fila(StringPool.DecodeString(5830)) = Registro.Item(StringPool.DecodeString(11984))
            Fila(StringPool.DecodeString(5868)) = Registro.Item(StringPool.DecodeString(15182))
            Fila(StringPool.DecodeString(5881)) = Registro.Item(StringPool.DecodeString(7967))
            Fila(StringPool.DecodeString(4456)) = Registro.Item(StringPool.DecodeString(8083))

            ' When impuestoincluido is True, column 4404 is 8138 minus the sum of 8151 and 8168,
            ' and 37425 keeps the copied value. With 8138 = 100, 8151 = 21 and 8168 = 0, that
            ' gives 4404 = 79 and 5894 = 21. Otherwise 4404 = 100, 5894 = 21, and 37425 is rebuilt
            ' as 100 + 21 = 121.
            If impuestoincluido Then
                Fila(StringPool.DecodeString(4404)) = Registro.Item(StringPool.DecodeString(8138)) - (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
                Fila(StringPool.DecodeString(5894)) = Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))
            Else
                Fila(StringPool.DecodeString(4404)) = Registro.Item(StringPool.DecodeString(8138))
                Fila(StringPool.DecodeString(5894)) = Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))
                Fila(StringPool.DecodeString(37425)) = Registro.Item(StringPool.DecodeString(8138)) + (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
            End If

            ' Only rows whose 15247 column matches one of three pooled values affect the totals,
            ' and the empty Then branch skips rows where 15234 equals 2 and 15247 equals the first
            ' of them. VB's Or and And evaluate every comparison, so each one reads the column
            ' again.
            If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                If Registro.Item(StringPool.DecodeString(15234)) = 2 And Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                Else
                    ' T_NumArticulosLOC adds the 8138 column. T_VentasImpNetoLOC adds 1 per row
                    ' for the second pooled value and the 15158 column otherwise. Rows of (second
                    ' value, 8138 = 30) and (third value, 8138 = 20, 15158 = 3) give 50 and 4.
                    T_NumArticulosLOC += Registro.Item(StringPool.DecodeString(8138))
                    If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Then
                        T_VentasImpNetoLOC += 1
                    Else
                        T_VentasImpNetoLOC += 1 * Registro.Item(StringPool.DecodeString(15158))
                    End If
                End If
            End If

            ' Sets the two label columns from pooled text according to the 15247 value. Rows
            ' matching none of the tested values keep whatever those columns default to in the
            ' table.
            If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                    ' Column 5830 was already set to the plain 11984 value above; here it is
                    ' replaced by the same value with a pooled prefix.
                    Fila(StringPool.DecodeString(5830)) = StringPool.DecodeString(29038) & Registro.Item(StringPool.DecodeString(11984))
                End If
            ElseIf Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Then
                Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                ' The 7899 column is converted with CLng before the lookup, so a value that cannot
                ' convert to Long raises an exception and ends the loop. The lookup result, a
                ' pooled separator and the 11984 value are joined into column 5830.
                Fila(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, CLng(Registro.Item(StringPool.DecodeString(7899)))) & StringPool.DecodeString(29192) & Registro.Item(StringPool.DecodeString(11984))
            End If

            ' This check runs last, so when 8083 equals 4 its prefix replaces any 5830 text set by
            ' the branches above.
            If Registro.Item(StringPool.DecodeString(8083)) = 4 Then
                Fila(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & Registro.Item(StringPool.DecodeString(11984))
            End If

            ' Rows.Add marks the row as Added, which is what makes da.Update insert it later.
            ds.Rows.Add(Fila)
        End While
        Registro.Close()

        ' Second row query, using its own filter and tail fragments. The loop body repeats the
        ' first loop exactly, so any change to the mapping or to the totals must be made in every
        ' copy.
        consulta = StringPool.DecodeString(121398) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(40483)
        consulta &= StringPool.DecodeString(122626)
        consulta &= StringPool.DecodeString(11772)

        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        ' Same mapping, value split and total rules as the first loop; these rows are added to the
        ' same table and counted into the same totals.
        While Registro.Read()
            Dim Fila As DataRow = ds.NewRow
            Fila(StringPool.DecodeString(5774)) = Registro.Item(StringPool.DecodeString(7878))
            Fila(StringPool.DecodeString(4360)) = Registro.Item(StringPool.DecodeString(7899))
            Fila(StringPool.DecodeString(5787)) = Registro.Item(StringPool.DecodeString(7899))
            Fila(StringPool.DecodeString(5802)) = Registro.Item(StringPool.DecodeString(1767))
            Fila(StringPool.DecodeString(37425)) = Registro.Item(StringPool.DecodeString(85374))
            Fila(StringPool.DecodeString(1835)) = Registro.Item(StringPool.DecodeString(15234))
            Fila(StringPool.DecodeString(84199)) = Registro.Item(StringPool.DecodeString(15158))
            Fila(StringPool.DecodeString(5830)) = Registro.Item(StringPool.DecodeString(11984))
            Fila(StringPool.DecodeString(5868)) = Registro.Item(StringPool.DecodeString(15182))
            Fila(StringPool.DecodeString(5881)) = Registro.Item(StringPool.DecodeString(7967))
            Fila(StringPool.DecodeString(4456)) = Registro.Item(StringPool.DecodeString(8083))

            If impuestoincluido Then
                Fila(StringPool.DecodeString(4404)) = Registro.Item(StringPool.DecodeString(8138)) - (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
                Fila(StringPool.DecodeString(5894)) = Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))
            Else
                Fila(StringPool.DecodeString(4404)) = Registro.Item(StringPool.DecodeString(8138))
                Fila(StringPool.DecodeString(5894)) = Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))
                Fila(StringPool.DecodeString(37425)) = Registro.Item(StringPool.DecodeString(8138)) + (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
            End If

            If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                If Registro.Item(StringPool.DecodeString(15234)) = 2 And Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                Else
                    T_NumArticulosLOC += Registro.Item(StringPool.DecodeString(8138))
                    If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Then
                        T_VentasImpNetoLOC += 1
                    Else
                        T_VentasImpNetoLOC += 1 * Registro.Item(StringPool.DecodeString(15158))
                    End If
                End If
            End If

            If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                    Fila(StringPool.DecodeString(5830)) = StringPool.DecodeString(29038) & Registro.Item(StringPool.DecodeString(11984))
                End If
            ElseIf Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Then
                Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                Fila(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, CLng(Registro.Item(StringPool.DecodeString(7899)))) & StringPool.DecodeString(29192) & Registro.Item(StringPool.DecodeString(11984))
            End If

            If Registro.Item(StringPool.DecodeString(8083)) = 4 Then
                Fila(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & Registro.Item(StringPool.DecodeString(11984))
            End If

            ds.Rows.Add(Fila)
        End While
        Registro.Close()

        ' Third row query, run only under List_Completo. Its loop matches the first two except
        ' that it always overwrites both label columns at the end.
        If List_Completo Then
            consulta = StringPool.DecodeString(122932) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
            If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(14844) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
            consulta &= StringPool.DecodeString(124496)
            consulta &= StringPool.DecodeString(15000)

            Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            While Registro.Read()
                Dim Fila As DataRow = ds.NewRow
                Fila(StringPool.DecodeString(5774)) = Registro.Item(StringPool.DecodeString(7878))
                Fila(StringPool.DecodeString(4360)) = Registro.Item(StringPool.DecodeString(7899))
                Fila(StringPool.DecodeString(5787)) = Registro.Item(StringPool.DecodeString(7899))
                Fila(StringPool.DecodeString(5802)) = Registro.Item(StringPool.DecodeString(1767))
                Fila(StringPool.DecodeString(37425)) = Registro.Item(StringPool.DecodeString(85374))
                Fila(StringPool.DecodeString(1835)) = Registro.Item(StringPool.DecodeString(15234))
                Fila(StringPool.DecodeString(84199)) = Registro.Item(StringPool.DecodeString(15158))
                Fila(StringPool.DecodeString(5830)) = Registro.Item(StringPool.DecodeString(11984))
                Fila(StringPool.DecodeString(5868)) = Registro.Item(StringPool.DecodeString(15182))
                Fila(StringPool.DecodeString(5881)) = Registro.Item(StringPool.DecodeString(7967))
                Fila(StringPool.DecodeString(4456)) = Registro.Item(StringPool.DecodeString(8083))

                If impuestoincluido Then
                    Fila(StringPool.DecodeString(4404)) = Registro.Item(StringPool.DecodeString(8138)) - (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
                    Fila(StringPool.DecodeString(5894)) = Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))
                Else
                    Fila(StringPool.DecodeString(4404)) = Registro.Item(StringPool.DecodeString(8138))
                    Fila(StringPool.DecodeString(5894)) = Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))
                    Fila(StringPool.DecodeString(37425)) = Registro.Item(StringPool.DecodeString(8138)) + (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
                End If

                If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                    If Registro.Item(StringPool.DecodeString(15234)) = 2 And Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                    Else
                        T_NumArticulosLOC += Registro.Item(StringPool.DecodeString(8138))
                        If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Then
                            T_VentasImpNetoLOC += 1
                        Else
                            T_VentasImpNetoLOC += 1 * Registro.Item(StringPool.DecodeString(15158))
                        End If
                    End If
                End If

                If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                    Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                    Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                    If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                        Fila(StringPool.DecodeString(5830)) = StringPool.DecodeString(29038) & Registro.Item(StringPool.DecodeString(11984))
                    End If
                ElseIf Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Then
                    Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                    Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                    Fila(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, CLng(Registro.Item(StringPool.DecodeString(7899)))) & StringPool.DecodeString(29192) & Registro.Item(StringPool.DecodeString(11984))
                End If

                If Registro.Item(StringPool.DecodeString(8083)) = 4 Then
                    Fila(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & Registro.Item(StringPool.DecodeString(11984))
                End If
                ' Set after the branching above, these two assignments replace whatever labels the
                ' 15247 tests chose, so every row from this query carries the same pair.
                Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)

                ds.Rows.Add(Fila)
            End While
            Registro.Close()
        End If

        ' Single-value query for T_VentasDevuLOC, with DBNull read as 0; it stays 0 if no row
        ' comes back.
        consulta = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(94815) & tiendaSel & StringPool.DecodeString(1098)
        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If Registro.Read Then
            T_VentasDevuLOC = IIf(IsDBNull(Registro.Item(StringPool.DecodeString(62499))), 0, Registro.Item(StringPool.DecodeString(62499)))
        End If

        ' Fourth row query. Its rows go in with reversed sign and take away from the totals, so
        ' each one offsets amounts added by the earlier loops.
        consulta = StringPool.DecodeString(124882) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
        consulta &= StringPool.DecodeString(125988)
        consulta &= StringPool.DecodeString(15000)

        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        While Registro.Read()
            Dim Fila As DataRow = ds.NewRow
            Fila(StringPool.DecodeString(5774)) = Registro.Item(StringPool.DecodeString(7878))
            Fila(StringPool.DecodeString(4360)) = Registro.Item(StringPool.DecodeString(7899))
            ' Column 5787 here joins 7899, a pooled separator and 18604, instead of the plain 7899
            ' copy the other loops use.
            Fila(StringPool.DecodeString(5787)) = Registro.Item(StringPool.DecodeString(7899)) & StringPool.DecodeString(18597) & Registro.Item(StringPool.DecodeString(18604))
            Fila(StringPool.DecodeString(5802)) = Registro.Item(StringPool.DecodeString(1767))
            Fila(StringPool.DecodeString(37425)) = Registro.Item(StringPool.DecodeString(85374))
            Fila(StringPool.DecodeString(1835)) = Registro.Item(StringPool.DecodeString(15234))
            ' The 15158 value is negated. Because Item returns Object, the unary minus works on
            ' the underlying numeric value, and it fails on DBNull.
            Fila(StringPool.DecodeString(84199)) = -Registro.Item(StringPool.DecodeString(15158))
            Fila(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & Registro.Item(StringPool.DecodeString(11984))
            Fila(StringPool.DecodeString(5868)) = Registro.Item(StringPool.DecodeString(15182))
            Fila(StringPool.DecodeString(5881)) = Registro.Item(StringPool.DecodeString(7967))
            Fila(StringPool.DecodeString(4456)) = Registro.Item(StringPool.DecodeString(8083))

            If impuestoincluido Then
                ' The amounts are negated versions of the split in the other loops. With 8138 =
                ' 50, 8151 = 10 and 8168 = 0, impuestoincluido True gives 4404 = -40 and 5894 =
                ' -10. False gives 4404 = -50, 5894 = -10 and 37425 = -60.
                Fila(StringPool.DecodeString(4404)) = -(Registro.Item(StringPool.DecodeString(8138)) - (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))))
                Fila(StringPool.DecodeString(5894)) = -(Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
            Else
                Fila(StringPool.DecodeString(4404)) = -Registro.Item(StringPool.DecodeString(8138))
                Fila(StringPool.DecodeString(5894)) = -(Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168)))
                Fila(StringPool.DecodeString(37425)) = -(Registro.Item(StringPool.DecodeString(8138)) + (Registro.Item(StringPool.DecodeString(8151)) + Registro.Item(StringPool.DecodeString(8168))))
            End If

            If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                If Registro.Item(StringPool.DecodeString(15234)) = 2 And Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                Else
                    ' Same selection as in the other loops, but subtracted: a matching row with
                    ' 8138 = 5 lowers T_NumArticulosLOC by 5, and T_VentasImpNetoLOC drops by 1 or
                    ' by the 15158 value.
                    T_NumArticulosLOC -= Registro.Item(StringPool.DecodeString(8138))
                    If Registro.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Then
                        T_VentasImpNetoLOC -= 1
                    Else
                        T_VentasImpNetoLOC -= 1 * Registro.Item(StringPool.DecodeString(15158))
                    End If
                End If
            End If

            ' The labels for these rows are fixed and set without any test. This loop has no check
            ' of 8083 equal to 4, so column 5830 always keeps the 18627 prefix set above.
            Fila(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)
            Fila(StringPool.DecodeString(1912)) = StringPool.DecodeString(95987)

            ds.Rows.Add(Fila)
        End While
        Registro.Close()

        ' T_VentasMenoresLOC comes from a single-value query over the whole range, with DBNull or
        ' no row giving 0.
        consulta = StringPool.DecodeString(72104) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(72229) & tiendaSel & StringPool.DecodeString(1098)
        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If Registro.Read Then
            T_VentasMenoresLOC = IIf(IsDBNull(Registro.Item(StringPool.DecodeString(62499))), 0, Registro.Item(StringPool.DecodeString(62499)))
        End If
        Registro.Close()

        ' Like the first total, T_VentasMayoresLOC is queried only for a single-day range and
        ' stays 0 otherwise.
        If Desde = Hasta Then
            consulta = StringPool.DecodeString(71985) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(69762) & tiendaSel & StringPool.DecodeString(1098)
            Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            If Registro.Read Then
                T_VentasMayoresLOC = IIf(IsDBNull(Registro.Item(StringPool.DecodeString(62499))), 0, Registro.Item(StringPool.DecodeString(62499)))
            End If
        End If

        ' Sends every row added by the loops through the builder's insert command; l receives the
        ' number of rows written.
        Dim l As Integer = da.Update(ds)

        ' Each total is turned into text in the current culture, and a pooled substring is
        ' replaced with another before the text is appended to the statement, so the number's text
        ' format depends on that replacement.
        bdInformes.GrabacionBD(StringPool.DecodeString(21725) & Replace(T_NumArticulosLOC, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim nFilas1 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21925) & Replace(T_VentasImpNetoLOC, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim nFilas2 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21988) & Replace(T_VentasImpTotLOC, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(T_VentasImpDesLOC, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim nFilas3 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(22118) & Replace(T_VentasMenoresLOC, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim nFilas4 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(T_VentasDevuLOC, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' The dates here use ToShortDateString, the current culture's short format, while the
        ' queries used _dateFormat, so the two can differ for the same day.
        bdInformes.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) _
                               & Desde.ToShortDateString & StringPool.DecodeString(22313) & Hasta.ToShortDateString & StringPool.DecodeString(7637))

        ' Extra statement carrying tiendaSel, written only when migracion is True.
        If migracion Then
            Dim nHistorial As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
        End If
        bdInformes.GrabacionBD(StringPool.DecodeString(22378))

        ' Reset clears the rows and the column schema, so the next Fill builds the second table's
        ' columns from scratch instead of adding to the first table's.
        ds.Reset()

        ' A new adapter and command builder replace the first pair, so the insert command now
        ' matches the second select.
        da = New System.Data.OleDb.OleDbDataAdapter(StringPool.DecodeString(22429), conexionInformes)
        cb = New System.Data.OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(ds)

        ' With a store selected, the filter fragment wraps tiendaSel; otherwise the query covers
        ' all stores in the date range.
        consulta = StringPool.DecodeString(22480) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(22991) & tiendaSel & StringPool.DecodeString(1098)

        Registro = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        ' Copies four source columns into four target columns per row; each new row is Added and
        ' inserted by the Update below.
        While Registro.Read()
            Dim Fila As DataRow = ds.NewRow
            Fila(StringPool.DecodeString(1944)) = Registro.Item(StringPool.DecodeString(1726))
            Fila(StringPool.DecodeString(1957)) = Registro.Item(StringPool.DecodeString(23030))
            Fila(StringPool.DecodeString(1754)) = Registro.Item(StringPool.DecodeString(23039))
            Fila(StringPool.DecodeString(5802)) = Registro.Item(StringPool.DecodeString(23052))
            ds.Rows.Add(Fila)
        End While
        Registro.Close()
        ' Inserts the rows just added; rows loaded by Fill are Unchanged and are not sent again.
        Dim nActualizadas As Integer = da.Update(ds)

        ' Runs only when idiomaTrad differs from the pooled value. Each statement joins a pooled
        ' prefix, the value DbQueries.GetOrCreateValue gives for a pooled key on SalesDatabase,
        ' and a pooled closing fragment.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            Dim nTrad1 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            Dim nTrad2 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            Dim nTrad3 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            Dim nTrad4 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            Dim nTrad5 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            Dim nTrad6 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            Dim nTrad7 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            Dim nTrad8 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32579)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32673)) & StringPool.DecodeString(1098))
            Dim nTrad9 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32761)) & StringPool.DecodeString(1098))
            Dim nTrad10 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32871)) & StringPool.DecodeString(1098))
            Dim nTrad11 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32146) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33077)) & StringPool.DecodeString(1098))
            Dim nTrad12 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33299)) & StringPool.DecodeString(1098))
            Dim nTrad13 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33397)) & StringPool.DecodeString(1098))
            Dim nTrad14 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(82141)) & StringPool.DecodeString(1098))
            ' These two statements also append Desde and Hasta in the culture's short date format
            ' after a pooled separator, so the stored text depends on the machine's culture
            ' settings.
            Dim nTrad15 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(82168) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(126498)) & StringPool.DecodeString(1098))
            Dim nTrad16 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(33541) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(126525)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126634) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(119085)) & StringPool.DecodeString(1098))
            Dim nTrad17 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126693) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(126752)) & StringPool.DecodeString(1098))
            Dim nTrad18 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126799) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(126858)) & StringPool.DecodeString(1098))
            Dim nTrad19 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126875) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(126934)) & StringPool.DecodeString(1098))
        End If
    End Sub

End Class
