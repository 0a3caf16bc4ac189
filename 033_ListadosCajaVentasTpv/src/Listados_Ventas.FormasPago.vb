' Builds a report in the reporting database from several date-range queries against SalesDatabase.
' Most of those queries can be narrowed to one store by tiendaSel. A DataTable is loaded through
' an OleDb adapter, each query's records are turned into one or more rows of that table, and a
' single Update at the end inserts them all. The method then gathers several totals, writes them
' along with a header and a combined total through GrabacionBD, and writes a set of translated
' labels when idiomaTrad calls for it. The steps run in this order because the table must be
' loaded before rows are added, and Update has to follow every row-building loop.
Imports Resources

Partial Public Class Listados_Ventas


    ''' <summary>
    ''' Reads class state set elsewhere: Desde, Hasta, tiendaSel, List_Completo, FacturasPeruChile,
    ''' Doblenumeracion, impuestoincluido, migracion, idiomaTrad, Emp_Nombre, espacio and
    ''' _dateFormat. Desde and Hasta must be set before the call. An empty tiendaSel skips every
    ''' store filter, so records from all stores are read.
    ''' </summary>
    Sub CrearListadoVentasXFormasPago()

        Dim SQL_Sel As String = ""
        Dim DR1 As DataTableReader
        Dim Cobros As Double = 0
        Dim CobroParcial As Long = 0
        Dim CreditoProv As Double = 0
        Dim CreditoProvParcial As Double = 0
        Dim CobrosTarjetas As Double = 0
        Dim CobrosVales As Double = 0
        Dim CobrosCheques As Double = 0
        Dim CobrosCreditos As Double = 0
        Dim CobrosEfectivo As Double = 0


        Dim Borrar_I As Integer
        ' Runs a decoded statement against the reporting database before the adapter loads its
        ' table. The returned count is kept in Borrar_I but nothing checks it.
        Borrar_I = bdInformes.GrabacionBD(StringPool.DecodeString(121))

        Dim dt As New DataTable()
        ' The adapter's decoded select sets the columns of dt. Every column name assigned on a new
        ' row later must exist in that select, or the assignment throws.
        Dim da As New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cmdbui As New OleDb.OleDbCommandBuilder(da)
        ' The command builder derives an INSERT from the select's schema. Passing True makes it
        ' use column names as parameter names. This is what lets da.Update at the end turn each
        ' row added to dt into an insert.
        da.InsertCommand = cmdbui.GetInsertCommand(True)
        ' Rows loaded here come back Unchanged, so the final Update does not insert them again.
        ' Only rows added later are sent. The count n is not used afterwards.
        Dim n As Integer = da.Fill(dt)

        Dim totalResumen As Double


        ' Cobros is read only for a single-day range. For any longer range it stays 0, so the line
        ' guarded at 531 is skipped and totalResumen gets no contribution from it.
        If Desde = Hasta Then
            SQL_Sel = StringPool.DecodeString(5224) & Format(Desde, _dateFormat) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)


            DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)

            If DR1.Read Then
                ' The column value arrives as Object and is converted to Double by late binding.
                ' Unlike the later totals, a DBNull here is not guarded, and the conversion would
                ' throw.
                Cobros = DR1.Item(StringPool.DecodeString(5958))

            End If

        End If

        ' The query text is built by concatenation: both dates are formatted with _dateFormat, and
        ' with a store selected, tiendaSel is placed into four decoded fragments. The two
        ' fragments at 52 and 53 are appended in every case.
        SQL_Sel = StringPool.DecodeString(137679) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            SQL_Sel = SQL_Sel & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(139331) & tiendaSel & StringPool.DecodeString(1098)

        End If
        SQL_Sel = SQL_Sel & StringPool.DecodeString(139406)
        SQL_Sel = SQL_Sel & StringPool.DecodeString(7778)
        DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)

        ' Each record is handled by the value of its decoded status column. Status 3 or -2 expands
        ' into one row per entry returned by a second query. Any other status yields one summary
        ' row, which may be split into extra rows for partial amounts.
        While DR1.Read
            ' VB's Or does not short-circuit, so both comparisons are always evaluated. DR1.Item
            ' returns Object, and each comparison with an integer is resolved by late binding.
            If DR1.Item(StringPool.DecodeString(8083)) = 3 Or DR1.Item(StringPool.DecodeString(8083)) = -2 Then

                Dim dr11 As DataTableReader
                ' The entry query is keyed by appending the record's decoded identifier column
                ' directly to a decoded prefix.
                dr11 = SalesDatabase.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & DR1.Item(StringPool.DecodeString(8320)))


                While dr11.Read


                    ' NewRow gives a row with dt's schema that is not yet part of the table. Only
                    ' Rows.Add attaches it, and only attached rows are inserted by the final
                    ' Update.
                    Dim dw3 As DataRow = dt.NewRow
                    dw3 = dt.NewRow
                    dw3.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                    dw3.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                    ' When either flag is set, a decoded suffix is appended to the identifier.
                    ' Rows from this block then carry a different identifier text than the same
                    ' record would without the flags.
                    If FacturasPeruChile Or Doblenumeracion Then
                        dw3.Item(StringPool.DecodeString(5787)) = dw3.Item(StringPool.DecodeString(5787)) & StringPool.DecodeString(129113)
                    End If

                    dw3.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                    dw3.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                    ' Both the method text and the amount come from the entry reader dr11. A
                    ' record with three entries therefore gives three rows, each with its own
                    ' amount.
                    dw3.Item(StringPool.DecodeString(5881)) = dr11(StringPool.DecodeString(66934))
                    dw3.Item(StringPool.DecodeString(4360)) = dr11(StringPool.DecodeString(5958))

                    dt.Rows.Add(dw3)


                End While

                ' The empty Catch swallows any failure in this block, such as a missing column or
                ' a failed conversion. When that happens the extra row is simply not added, and
                ' the entry rows already added above remain in dt.
                Try
                    Dim cobrosParcialesPendientes As Double = 0
                    ' A DBNull in the pending column leaves the value at 0, which fails the
                    ' positive test below, so no extra row is produced.
                    If Not IsDBNull(DR1.Item(StringPool.DecodeString(140103))) Then

                        cobrosParcialesPendientes = DR1.Item(StringPool.DecodeString(140103))
                    End If

                    ' This branch only sees status 3 or -2, and the test also requires status >
                    ' -1. So the extra row can only appear for status 3. For example, status -2
                    ' with a pending amount of 40 adds nothing, because -2 > -1 is False.
                    If cobrosParcialesPendientes > 0 And DR1.Item(StringPool.DecodeString(8083)) > -1 Then
                        Dim dw1 As DataRow = dt.NewRow
                        dw1.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                        dw1.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                        dw1.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                        dw1.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                        ' The method text for this extra row comes from
                        ' DbQueries.GetStringValueOrEmpty with code -4. The full pending amount
                        ' goes into the row as it stands.
                        dw1.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, -4)
                        dw1.Item(StringPool.DecodeString(4360)) = cobrosParcialesPendientes
                        dt.Rows.Add(dw1)
                    End If

                Catch ex As Exception

                End Try


            Else

                ' Summary row for records outside status 3 and -2. The method and amount come from
                ' the record's own columns, not from an entry query.
                Dim dw2 As DataRow = dt.NewRow
                dw2.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                dw2.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                If FacturasPeruChile Or Doblenumeracion Then
                    dw2.Item(StringPool.DecodeString(5787)) = dw2.Item(StringPool.DecodeString(5787)) & StringPool.DecodeString(129113)
                End If
                dw2.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                dw2.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                dw2.Item(StringPool.DecodeString(5881)) = DR1.Item(StringPool.DecodeString(140138))
                ' This is the starting amount. The split steps below may overwrite it with the
                ' total minus a pending part before the row is added at 168.
                dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(140155))

                Try
                    Dim cobrosParcialesPendientes As Double = 0
                    If Not IsDBNull(DR1.Item(StringPool.DecodeString(66968))) Then

                        cobrosParcialesPendientes = DR1.Item(StringPool.DecodeString(66968))

                    End If

                    ' For a positive partial amount, the summary row keeps the remainder and a new
                    ' row with code -1 carries the partial part. Example: a total of 100 with a
                    ' partial of 30 leaves 70 on dw2 and adds a row of 30.
                    If cobrosParcialesPendientes > 0 And DR1.Item(StringPool.DecodeString(8083)) > -1 Then

                        dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(140155)) - cobrosParcialesPendientes
                        Dim dw1 As DataRow = dt.NewRow
                        dw1.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                        dw1.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                        dw1.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                        dw1.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                        dw1.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, -1)
                        dw1.Item(StringPool.DecodeString(4360)) = cobrosParcialesPendientes
                        dt.Rows.Add(dw1)

                    End If

                    Dim creditoPendienteProv As Double = 0
                    If Not IsDBNull(DR1.Item(StringPool.DecodeString(140103))) Then

                        creditoPendienteProv = DR1.Item(StringPool.DecodeString(140103))

                    End If

                    ' This second split also subtracts from the record's original total, not from
                    ' the already reduced amount. When both values are positive, this assignment
                    ' replaces the one made at 130. Example: total 100, partial 30, pending 20
                    ' leaves dw2 at 80.
                    If creditoPendienteProv > 0 And DR1.Item(StringPool.DecodeString(8083)) > -1 Then


                        dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(140155)) - creditoPendienteProv
                        Dim dw3 As DataRow = dt.NewRow
                        dw3.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                        dw3.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                        dw3.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                        dw3.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                        dw3.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, -4)
                        dw3.Item(StringPool.DecodeString(4360)) = creditoPendienteProv
                        dt.Rows.Add(dw3)
                    End If


                Catch ex As Exception

                End Try

                ' dw2 is added after its split rows, so it follows them in dt. It is also added
                ' when the Try block failed partway, carrying whatever amount had been set by
                ' then.
                dt.Rows.Add(dw2)

            End If

        End While


        ' Second block, built with the same pattern on a different decoded query and different
        ' filter fragments. The row building below mirrors the first block, except at the lines
        ' noted.
        SQL_Sel = StringPool.DecodeString(140164) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            SQL_Sel = SQL_Sel & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(141884) & tiendaSel & StringPool.DecodeString(1098)

        End If
        SQL_Sel = SQL_Sel & StringPool.DecodeString(141963)
        SQL_Sel = SQL_Sel & StringPool.DecodeString(11772)
        DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)

        While DR1.Read
            If DR1.Item(StringPool.DecodeString(8083)) = 3 Or DR1.Item(StringPool.DecodeString(8083)) = -2 Then

                Dim dr11 As DataTableReader
                dr11 = SalesDatabase.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & DR1.Item(StringPool.DecodeString(8320)))


                While dr11.Read

                    Dim dw3 As DataRow = dt.NewRow
                    dw3.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                    dw3.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                    If FacturasPeruChile Or Doblenumeracion Then
                        ' IIf evaluates both decoded strings and picks the suffix by
                        ' FacturasPeruChile. When only Doblenumeracion is set, the second suffix
                        ' is used.
                        dw3.Item(StringPool.DecodeString(5787)) = dw3.Item(StringPool.DecodeString(5787)) & IIf(FacturasPeruChile, StringPool.DecodeString(131514), StringPool.DecodeString(131519))
                    End If
                    dw3.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                    dw3.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                    dw3.Item(StringPool.DecodeString(5881)) = dr11(StringPool.DecodeString(66934))
                    ' Unlike the first block, each entry row takes its amount from the record's
                    ' total column, not from dr11. A record with two entries gives two rows with
                    ' the same amount.
                    dw3.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(140155))

                    dt.Rows.Add(dw3)


                End While

                Try
                    Dim cobrosParcialesPendientes As Double = 0
                    If Not IsDBNull(DR1.Item(StringPool.DecodeString(140103))) Then

                        cobrosParcialesPendientes = DR1.Item(StringPool.DecodeString(140103))
                    End If

                    If cobrosParcialesPendientes > 0 And DR1.Item(StringPool.DecodeString(8083)) > -1 Then
                        Dim dw1 As DataRow = dt.NewRow
                        dw1.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                        dw1.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                        dw1.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                        dw1.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                        dw1.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, -4)
                        dw1.Item(StringPool.DecodeString(4360)) = cobrosParcialesPendientes
                        dt.Rows.Add(dw1)
                    End If

                Catch ex As Exception

                End Try

            Else

                Dim dw2 As DataRow = dt.NewRow
                dw2.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                dw2.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                ' In this block one of the two suffixes is always appended to the summary row's
                ' identifier, whatever the state of Doblenumeracion.
                If FacturasPeruChile Then
                    dw2.Item(StringPool.DecodeString(5787)) = dw2.Item(StringPool.DecodeString(5787)) & StringPool.DecodeString(131514)
                Else
                    dw2.Item(StringPool.DecodeString(5787)) = dw2.Item(StringPool.DecodeString(5787)) & StringPool.DecodeString(131519)
                End If
                dw2.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                dw2.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                dw2.Item(StringPool.DecodeString(5881)) = DR1.Item(StringPool.DecodeString(140138))
                dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(140155))

                Try
                    Dim cobrosParcialesPendientes As Double = 0
                    If Not IsDBNull(DR1.Item(StringPool.DecodeString(66968))) Then

                        cobrosParcialesPendientes = DR1.Item(StringPool.DecodeString(66968))
                    End If

                    If cobrosParcialesPendientes > 0 And DR1.Item(StringPool.DecodeString(8083)) > -1 Then
                        ' The remainder here is computed from a different decoded column than the
                        ' starting amount set at 244.
                        dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(142687)) - cobrosParcialesPendientes
                        Dim dw1 As DataRow = dt.NewRow
                        dw1.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                        dw1.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                        dw1.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                        dw1.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                        dw1.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, -1)
                        dw1.Item(StringPool.DecodeString(4360)) = cobrosParcialesPendientes
                        dt.Rows.Add(dw1)

                    End If

                    Dim creditoPendienteProv As Double = 0
                    If Not IsDBNull(DR1.Item(StringPool.DecodeString(140103))) Then

                        creditoPendienteProv = DR1.Item(StringPool.DecodeString(140103))
                    End If

                    If creditoPendienteProv > 0 And DR1.Item(StringPool.DecodeString(8083)) > -1 Then


                        dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(142687)) - creditoPendienteProv
                        Dim dw3 As DataRow = dt.NewRow
                        dw3.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                        dw3.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                        dw3.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                        dw3.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                        dw3.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, -4)
                        dw3.Item(StringPool.DecodeString(4360)) = creditoPendienteProv
                        dt.Rows.Add(dw3)
                    End If


                Catch ex As Exception

                End Try


                dt.Rows.Add(dw2)

            End If

        End While

        ' The third block runs only when List_Completo is True. It has no identifier suffixes and
        ' no split rows.
        If List_Completo = True Then


            SQL_Sel = StringPool.DecodeString(142708) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                SQL_Sel = SQL_Sel & StringPool.DecodeString(144722) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(144819) & tiendaSel & StringPool.DecodeString(1098)

            End If

            SQL_Sel = SQL_Sel & StringPool.DecodeString(144918)

            DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)


            While DR1.Read

                ' Only status 3 expands into entry rows here. A status -2 record falls to the Else
                ' branch and yields a single summary row.
                If DR1.Item(StringPool.DecodeString(8083)) = 3 Then

                    Dim dr11 As DataTableReader
                    dr11 = SalesDatabase.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & DR1.Item(StringPool.DecodeString(8320)))


                    While dr11.Read

                        Dim dw3 As DataRow = dt.NewRow
                        dw3.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                        dw3.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                        dw3.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                        dw3.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                        dw3.Item(StringPool.DecodeString(5881)) = dr11(StringPool.DecodeString(66934))
                        dw3.Item(StringPool.DecodeString(4360)) = dr11(StringPool.DecodeString(5958))

                        dt.Rows.Add(dw3)


                    End While
                Else

                    Dim dw2 As DataRow = dt.NewRow
                    dw2.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                    dw2.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                    dw2.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                    dw2.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                    dw2.Item(StringPool.DecodeString(5881)) = DR1.Item(StringPool.DecodeString(140138))
                    ' The summary amount in this block comes from a different decoded column than
                    ' in the first two blocks.
                    dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(145670))
                    dt.Rows.Add(dw2)


                End If

            End While

        End If


        ' The fourth block runs in every case. Its store filter passes tiendaSel into five
        ' fragments instead of four.
        SQL_Sel = StringPool.DecodeString(145695) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)

        If tiendaSel <> "" Then
            SQL_Sel = SQL_Sel & StringPool.DecodeString(147295) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(147362) & tiendaSel & StringPool.DecodeString(147425) & tiendaSel & StringPool.DecodeString(1098)

        End If

        SQL_Sel = SQL_Sel & StringPool.DecodeString(147494)
        DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)


        While DR1.Read

            ' A status-3 record yields exactly two rows. Their method texts come from codes 1 and
            ' 2, and their amounts from two separate decoded columns. No entry query is made.
            If DR1.Item(StringPool.DecodeString(8083)) = 3 Then

                Dim dw3 As DataRow = dt.NewRow
                dw3.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                dw3.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                dw3.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                dw3.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                dw3.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, 1)
                dw3.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(147565))
                dt.Rows.Add(dw3)

                dw3 = dt.NewRow
                dw3.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                dw3.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                dw3.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                dw3.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                dw3.Item(StringPool.DecodeString(5881)) = DbQueries.GetStringValueOrEmpty(SalesDatabase, 2)
                dw3.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(147606))
                dt.Rows.Add(dw3)

            Else

                Dim dw2 As DataRow = dt.NewRow
                dw2.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                dw2.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(8320))
                dw2.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                dw2.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                dw2.Item(StringPool.DecodeString(5881)) = DR1.Item(StringPool.DecodeString(140138))
                dw2.Item(StringPool.DecodeString(4360)) = DR1.Item(StringPool.DecodeString(145670))
                dt.Rows.Add(dw2)

            End If

        End While


        ' The fifth block skips status-3 records entirely, through its empty Then. Every other
        ' record yields one row with a negated amount.
        SQL_Sel = StringPool.DecodeString(147645) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(67535)
        If tiendaSel <> "" Then
            SQL_Sel = SQL_Sel & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(149151) & tiendaSel & StringPool.DecodeString(1098)
        End If
        SQL_Sel = SQL_Sel & StringPool.DecodeString(149222)
        DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)
        While DR1.Read
            If DR1.Item(StringPool.DecodeString(8083)) = 3 Then
            Else
                Dim dw2 As DataRow = dt.NewRow
                dw2.Item(StringPool.DecodeString(140090)) = DR1.Item(StringPool.DecodeString(7878))
                ' The identifier is built from two record columns joined by a decoded separator,
                ' not from the single identifier column the other blocks use.
                dw2.Item(StringPool.DecodeString(5787)) = DR1.Item(StringPool.DecodeString(7899)) & StringPool.DecodeString(18597) & DR1.Item(StringPool.DecodeString(18604))
                dw2.Item(StringPool.DecodeString(5802)) = DR1.Item(StringPool.DecodeString(17215))
                dw2.Item(StringPool.DecodeString(5868)) = DbQueries.FormatInitials(DR1.Item(StringPool.DecodeString(15390)))
                ' With impuestoincluido set, the amount is the negated column value. Otherwise a
                ' second column is also subtracted. Example: values 50 and 8 give -50 when the
                ' flag is set and -58 when it is not.
                If impuestoincluido Then

                    dw2.Item(StringPool.DecodeString(4360)) = -DR1.Item(StringPool.DecodeString(145670))
                Else

                    dw2.Item(StringPool.DecodeString(4360)) = -DR1.Item(StringPool.DecodeString(145670)) - (DR1.Item(StringPool.DecodeString(8151)))
                End If
                Dim cajaOmesa As String = ""
                ' Status -1 gets a fixed decoded text as its method. Other records use their own
                ' column value only when its text is non-empty; otherwise the method stays an
                ' empty string.
                If DR1.Item(StringPool.DecodeString(8083)) = -1 Then
                    cajaOmesa = StringPool.DecodeString(20695)
                Else
                    If DR1.Item(StringPool.DecodeString(66934)).ToString.Length > 0 Then
                        cajaOmesa = DR1.Item(StringPool.DecodeString(66934))
                    End If
                End If
                dw2.Item(StringPool.DecodeString(5881)) = cajaOmesa
                dt.Rows.Add(dw2)
            End If
        End While

        Dim Actualizar_Informe As Integer
        ' One Update call inserts every row added by the five blocks through the generated INSERT
        ' command, and returns the number of rows affected. The count is not checked.
        Actualizar_Informe = da.Update(dt)

        SQL_Sel = StringPool.DecodeString(61315) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            SQL_Sel = SQL_Sel & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(1098)
        End If
        DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)
        ' IIf maps a DBNull to 0. When the query returns no record, CreditoProv keeps its initial
        ' 0.
        If DR1.Read Then CreditoProv = IIf(IsDBNull(DR1.Item(StringPool.DecodeString(61776))), 0, DR1.Item(StringPool.DecodeString(61776)))

        SQL_Sel = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            SQL_Sel = SQL_Sel & StringPool.DecodeString(94815) & tiendaSel & StringPool.DecodeString(1098)
        End If

        DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)
        ' Read the same way as CreditoProv, from a different query. It keeps 0 when the query
        ' returns no record or a null.
        If DR1.Read Then CreditoProvParcial = IIf(IsDBNull(DR1.Item(StringPool.DecodeString(62499))), 0, DR1.Item(StringPool.DecodeString(62499)))

        ' Both totals come from DbQueries helpers over the same range and store, called with the
        ' code "-1". They are subtracted from totalResumen at 493.
        CobrosCreditos = DbQueries.GetSumByDateRange(SalesDatabase, Desde, Hasta, "-1", tiendaSel)
        CobrosEfectivo = DbQueries.GetTotalByDateRange(SalesDatabase, Desde, Hasta, "-1", tiendaSel)

        SQL_Sel = StringPool.DecodeString(72104) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)

        If tiendaSel <> "" Then
            SQL_Sel = SQL_Sel & StringPool.DecodeString(72229) & tiendaSel & StringPool.DecodeString(1098)
        End If

        DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)

        ' Like the reads above, a missing record or a null leaves CobrosTarjetas at 0.
        If DR1.Read Then CobrosTarjetas = IIf(IsDBNull(DR1.Item(StringPool.DecodeString(62499))), 0, DR1.Item(StringPool.DecodeString(62499)))

        ' CobrosVales is read only for a single-day range, as Cobros is. Over any longer range it
        ' stays 0 and drops out of totalResumen.
        If Desde = Hasta Then
            SQL_Sel = StringPool.DecodeString(71985) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                SQL_Sel = SQL_Sel & StringPool.DecodeString(69762) & tiendaSel & StringPool.DecodeString(1098)
            End If
            DR1 = SalesDatabase.ConsultaBD_DataTableReader(SQL_Sel)
            If DR1.Read Then CobrosVales = IIf(IsDBNull(DR1.Item(StringPool.DecodeString(62499))), 0, DR1.Item(StringPool.DecodeString(62499)))
        End If


        Dim InformeIDG As Integer
        ' Each figure is turned into text and passed through Replace with two decoded strings
        ' before being concatenated into its statement. The counts returned by these calls are
        ' kept but not checked.
        InformeIDG = bdInformes.GrabacionBD(StringPool.DecodeString(21988) & Replace(Cobros, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim InformeParcial As Integer
        InformeParcial = bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(CobroParcial, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim InformeTarjetas As Integer
        InformeTarjetas = bdInformes.GrabacionBD(StringPool.DecodeString(22118) & Replace(CobrosTarjetas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim InformeCredito As Integer
        InformeCredito = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(CreditoProv, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim InformeCabecera As Integer
        ' The header row combines Emp_Nombre, espacio and both dates. The dates use
        ' ToShortDateString, so their text follows the current culture.
        InformeCabecera = bdInformes.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) & Desde.ToShortDateString() & StringPool.DecodeString(22313) & Hasta.ToShortDateString() & StringPool.DecodeString(7637))

        ' The extra store row is written only when migracion is set. It is written even when
        ' tiendaSel is empty.
        If migracion Then bdInformes.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))

        ' A decoded statement is run unconditionally between the header rows and the per-total
        ' lines.
        bdInformes.GrabacionBD(StringPool.DecodeString(96030))

        ' Example: Cobros 500, CreditoProv 50, CobrosTarjetas 120, CobrosCheques 0, CobrosVales 30
        ' give 300. Subtracting CobrosCreditos 20 and CobrosEfectivo 10 then leaves 270.
        totalResumen = -CreditoProv - CobrosTarjetas + Cobros + CobrosCheques - CobrosVales
        totalResumen = totalResumen - CobrosCreditos - CobrosEfectivo

        ' Each per-total line is written only for a positive amount. A zero or negative amount
        ' writes no line, yet still counts in totalResumen.
        If CobrosCreditos > 0 Then
            bdInformes.GrabacionBD(StringPool.DecodeString(63149) _
                                   & Replace(CobrosCreditos, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) _
                                   & StringPool.DecodeString(63254))

        End If

        If CobrosEfectivo > 0 Then
            Dim filas As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) _
                                   & Replace(CobrosEfectivo, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) _
                                   & StringPool.DecodeString(149816))

        End If


        If CobrosCheques > 0 Then
            Dim filas As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63458) _
                                   & Replace(CobrosCheques, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) _
                                   & StringPool.DecodeString(63661))

        End If

        If CreditoProv > 0 Then
            Dim filas As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) _
                                   & Replace(CreditoProv, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) _
                                   & StringPool.DecodeString(63372))

        End If

        If CobrosTarjetas > 0 Then
            Dim filas As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) _
                                   & Replace(CobrosTarjetas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) _
                                   & StringPool.DecodeString(63419))

        End If

        ' Cobros uses the same decoded prefix as the cheque line, where the other totals share
        ' another prefix. Only the closing fragment tells the rows apart.
        If Cobros > 0 Then
            bdInformes.GrabacionBD(StringPool.DecodeString(63458) _
                                   & Replace(Cobros, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) _
                                   & StringPool.DecodeString(63626))

        End If

        If CobrosVales > 0 Then

            bdInformes.GrabacionBD(StringPool.DecodeString(63149) _
                                   & Replace(CobrosVales, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) _
                                   & StringPool.DecodeString(63710))

        End If

        Dim InformeTotal As Integer
        ' The combined total is written in every case, even when it is zero or negative.
        InformeTotal = bdInformes.GrabacionBD(StringPool.DecodeString(63755) _
                                              & Replace(totalResumen, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' Translated labels are written only when idiomaTrad differs from a decoded value. Each
        ' label text comes from DbQueries.GetOrCreateValue for a decoded key, and the returned
        ' counts are not checked.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            Dim n1 As Integer
            n1 = bdInformes.GrabacionBD(StringPool.DecodeString(31808) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            Dim n2 As Integer
            n2 = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            Dim n3 As Integer
            n3 = bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            Dim n4 As Integer
            n4 = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            Dim n5 As Integer
            n5 = bdInformes.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            Dim n6 As Integer
            n6 = bdInformes.GrabacionBD(StringPool.DecodeString(32146) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            Dim n7 As Integer
            n7 = bdInformes.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            Dim n8 As Integer
            n8 = bdInformes.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            Dim n9 As Integer
            n9 = bdInformes.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            Dim n10 As Integer
            n10 = bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(149879)) & StringPool.DecodeString(1098))
            Dim n11 As Integer
            ' These two labels also append Desde and Hasta in short date form, joined to the label
            ' by a decoded separator.
            n11 = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString() & StringPool.DecodeString(1098))
            Dim n12 As Integer
            n12 = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString() & StringPool.DecodeString(1098))
            Dim n13 As Integer
            n13 = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(119085)) & StringPool.DecodeString(1098))
            Dim n14 As Integer
            n14 = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(149936)) & StringPool.DecodeString(1098))
        End If
    End Sub

End Class
