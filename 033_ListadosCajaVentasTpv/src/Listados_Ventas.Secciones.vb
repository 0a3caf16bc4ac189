' Builds a report table in the reporting database for the date range Desde to Hasta, optionally
' narrowed to the store in tiendaSel. It loads the table's schema through an OleDb adapter, then
' runs a fixed sequence of queries against SalesDatabase. Those queries read single totals and
' walk sales rows, turning each row into a report row while adding its amounts to local
' accumulators. Once every pass has run, one adapter Update inserts all the new rows. The
' accumulated figures, a derived cash figure and optional translated labels are then written
' through bdInformes.GrabacionBD. The running totals are only complete after the last query pass,
' so the writes at the end depend on every earlier step having run first.
Imports System.Data.OleDb
Imports Utilidades.Dbases
Imports Resources

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Takes no parameters and returns nothing. It reads class state (Desde, Hasta, tiendaSel,
    ''' List_Completo, impuestoincluido, tipo_Programa, migracion, FacturasPeruChile,
    ''' Doblenumeracion, idiomaTrad, Emp_Nombre, espacio) and leaves its results only in the
    ''' reporting database. The filter clause and the running totals follow from that state, so
    ''' changing any of it between calls changes both.
    ''' </summary>
    Sub CrearListadoVentasXSecciones()
        ' The query text is rebuilt from scratch before each call. Each query starts from a pool
        ' prefix, embeds Desde and Hasta formatted with _dateFormat, and appends a store clause
        ' only when tiendaSel is not empty.
        Dim consulta As String = ""

        Dim drr As System.Data.DataTableReader
        ' TotalAnticipos keeps its initial 0 unless the report covers a single day (Desde =
        ' Hasta). The same single-day rule applies to TotalRecibos further down.
        Dim TotalAnticipos As Double = 0
        ' ContadorVales is the sum of the count columns from two queries, or three when
        ' List_Completo is set. A DBNull count contributes 0.
        Dim ContadorVales As Long = 0
        Dim TotalOtrasventas As Double = 0
        Dim TotalArqueo As Double = 0
        Dim TotalOperacionesSalida As Double = 0
        Dim TotalRecibos As Double = 0
        ' TotalCliente collects field 8138 from the rows that the three sales passes skip instead
        ' of reporting. It only enters the cash figure and its own summary line, never the report
        ' rows.
        Dim TotalCliente As Double = 0
        Dim TotalFacturas As Double = 0
        Dim TotalVales As Double = 0
        ' TotalEmpresa, TotalEmpresa2 and TotalEmpresa3 are bucket totals chosen by the value of
        ' field 15247. TotalEmpresa2 and TotalEmpresa3 are later folded into TotalFacturas before
        ' anything is written.
        Dim TotalEmpresa As Double = 0
        Dim TotalEmpresa1 As Double = 0
        ' TotalEmpresa1 is not a sum of row amounts. For each row in the 15279 bucket it adds a
        ' value looked up through DbQueries, multiplied by field 15158.
        Dim TotalEmpresa2 As Double = 0
        Dim TotalEmpresa3 As Double = 0

        ' Runs fixed statement 121 on the reporting database before the adapter is created and
        ' filled. Whatever that statement changes is therefore already in place when Fill reads
        ' the table.
        bdInformes.GrabacionBD(StringPool.DecodeString(121))
        Dim dtTable As New DataTable
        ' The adapter selects with pool statement 166 over conexionInformes. The command builder
        ' derives the insert command from that select. Passing True to GetInsertCommand names the
        ' parameters after the columns instead of by position.
        Dim da As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill loads the existing rows and, more importantly here, the column schema. Without it,
        ' dtTable.NewRow would create rows that lack the columns assigned below.
        Dim resTable As Integer = da.Fill(dtTable)

        ' The value is only read for a single-day report. If the reader returns no row,
        ' TotalAnticipos stays 0. Here tiendaSel is concatenated without the empty check used by
        ' the later queries.
        If Desde = Hasta Then
            consulta = StringPool.DecodeString(5224) & Format(Desde, _dateFormat) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)
            drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            If drr.Read = True Then
                TotalAnticipos = drr(StringPool.DecodeString(5958))
            End If
        End If

        ' First count query over the whole range. The store clause (prefix 7640, suffix 40483) is
        ' appended only when tiendaSel is not empty, so an empty selection counts every store.
        consulta = StringPool.DecodeString(119194) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(40483)
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If drr.Read = True Then
            ' IIf evaluates both branches, but both only read the same column, so a DBNull count
            ' adds 0 and a number is added as is.
            ContadorVales += IIf(IsDBNull(drr(StringPool.DecodeString(8320))), 0, drr(StringPool.DecodeString(8320)))
        End If
        drr.Close()

        ' Second count query. It follows the same pattern, but its store clause uses prefix 11626
        ' instead of 7640.
        consulta = StringPool.DecodeString(119380) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(40483)
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If drr.Read = True Then
            ContadorVales += IIf(IsDBNull(drr(StringPool.DecodeString(8320))), 0, drr(StringPool.DecodeString(8320)))
        End If
        drr.Close()

        ' The third count query, like the third sales pass below, only runs when List_Completo is
        ' True. Otherwise ContadorVales holds just the first two counts.
        If List_Completo = True Then
            consulta = StringPool.DecodeString(119574) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(14844) & tiendaSel & StringPool.DecodeString(40483)
            drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            If drr.Read = True Then
                ContadorVales += IIf(IsDBNull(drr(StringPool.DecodeString(8320))), 0, drr(StringPool.DecodeString(8320)))
            End If
            drr.Close()
        End If

        ' First sales pass. When a store is selected, tiendaSel is spliced into the clause three
        ' times. Pool text 7778 is appended after the optional clause, so it always ends the query
        ' whether or not the clause is present.
        consulta = StringPool.DecodeString(153268) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            consulta = consulta & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
        End If
        consulta = consulta & StringPool.DecodeString(7778)
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        While drr.Read
            ' Rows whose field 15234 equals 2 and whose field 15247 equals pool value 15268 never
            ' become report rows. Their field 8138 only feeds TotalCliente. VB's And evaluates
            ' both comparisons, so both columns must be readable on every row.
            If drr(StringPool.DecodeString(15234)) = 2 And drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                TotalCliente += drr(StringPool.DecodeString(8138))
            Else
                ' NewRow takes its columns from the schema that Fill loaded. The row is filled in
                ' step by step, and later steps may overwrite fields set earlier.
                Dim dr As DataRow = dtTable.NewRow
                dr(StringPool.DecodeString(40640)) = Emp_Nombre
                dr(StringPool.DecodeString(40655)) = espacio
                ' The extra column (pool 92887) is set only when migracion is True. It holds pool
                ' text 92902 followed by tiendaSel, which may be empty.
                If migracion = True Then dr(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                dr(StringPool.DecodeString(1944)) = Desde
                dr(StringPool.DecodeString(1957)) = Hasta
                dr(StringPool.DecodeString(5774)) = drr(StringPool.DecodeString(7878))
                ' Field 7899 goes into two report columns. Column 5787 may receive a suffix on the
                ' next line while column 4360 keeps the plain value.
                dr(StringPool.DecodeString(4360)) = drr(StringPool.DecodeString(7899))
                dr(StringPool.DecodeString(5787)) = drr(StringPool.DecodeString(7899))
                ' In this pass the suffix is added when either FacturasPeruChile or
                ' Doblenumeracion is True. The second pass below chooses between two suffixes on
                ' FacturasPeruChile alone.
                If FacturasPeruChile = True Or Doblenumeracion = True Then
                    dr(StringPool.DecodeString(5787)) = dr(StringPool.DecodeString(5787)) & StringPool.DecodeString(129113)
                End If
                dr(StringPool.DecodeString(5802)) = drr(StringPool.DecodeString(1767))
                dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(11984))
                dr(StringPool.DecodeString(5868)) = drr(StringPool.DecodeString(15182))
                dr(StringPool.DecodeString(5881)) = drr(StringPool.DecodeString(7967))
                ' Column 4456 starts with a lookup keyed on fields 15234 and 15247. For the first
                ' bucket it can be replaced by a fixed pool value when tipo_Programa matches.
                dr(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValue(SalesDatabase, drr(StringPool.DecodeString(15234)), drr(StringPool.DecodeString(15247)))

                ' Splits the row into three report columns whichever mode the flag selects. With
                ' the flag set, 8138=121, 8151=21, 8168=0 gives 4404=100, 5894=21, 5913=121.
                ' Without it, 8138=100 and the same taxes give 4404=100, 5894=21, 5913=121.
                If impuestoincluido = True Then
                    dr(StringPool.DecodeString(4404)) = drr(StringPool.DecodeString(8138)) - (drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168)))
                    dr(StringPool.DecodeString(5894)) = drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168))
                    dr(StringPool.DecodeString(5913)) = drr(StringPool.DecodeString(8138))
                Else
                    dr(StringPool.DecodeString(4404)) = drr(StringPool.DecodeString(8138))
                    dr(StringPool.DecodeString(5894)) = drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168))
                    dr(StringPool.DecodeString(5913)) = drr(StringPool.DecodeString(8138)) + (drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168)))
                End If

                ' First classification on field 15247. It picks which running total a row feeds. A
                ' value matching none of the cases still produces a report row but adds to no
                ' total.
                Select Case drr(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                        ' The first bucket counts toward TotalFacturas only when field 15234 is
                        ' not 2 and field 8083 is not 4. TotalVales adds field 15158 whenever
                        ' 15234 is not 2, whatever 8083 holds.
                        If drr(StringPool.DecodeString(15234)) <> 2 Then
                            If drr(StringPool.DecodeString(8083)) <> 4 Then
                                If impuestoincluido = True Then
                                    TotalFacturas += drr(StringPool.DecodeString(8138))
                                Else
                                    ' Without the tax-included flag, field 8151 is added to 8138,
                                    ' but 8168 is not. So 8138=100, 8151=21 and 8168=5 add 121 to
                                    ' TotalFacturas.
                                    TotalFacturas = TotalFacturas + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                                End If
                            End If
                            TotalVales += 1 * drr(StringPool.DecodeString(15158))
                        End If
                        ' The contains test runs against tipo_Programa with four pool values. Any
                        ' match replaces the looked-up text in column 4456 with fixed pool value
                        ' 150861.
                        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                            dr(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                        End If
                    ' Bucket 15279 feeds TotalEmpresa with the same tax rule as the first bucket.
                    ' It also feeds TotalEmpresa1 with a looked-up rate times quantity, gated only
                    ' by tipo_Programa.
                    Case StringPool.DecodeString(15279)
                        If drr(StringPool.DecodeString(8083)) <> 4 Then
                            If impuestoincluido = True Then
                                TotalEmpresa += drr(StringPool.DecodeString(8138))
                            Else
                                TotalEmpresa = TotalEmpresa + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                            End If
                        End If
                        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                            ' When field 15282 is DBNull, pool value 15317 is passed as the filter
                            ' instead. For example, a lookup result of 2.5 with field 15158 equal
                            ' to 3 adds 7.5 to TotalEmpresa1.
                            TotalEmpresa1 += DbQueries.GetNumericValueFiltered(SalesDatabase, drr(StringPool.DecodeString(15234)), IIf(IsDBNull(drr(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), drr(StringPool.DecodeString(15282)))) * drr(StringPool.DecodeString(15158))
                        Else
                            ' When tipo_Programa matches none of the four values, the lookup is
                            ' keyed on field 15234 alone. The result is multiplied by field 15158
                            ' as above.
                            TotalEmpresa1 += DbQueries.GetDoubleById(SalesDatabase, drr(StringPool.DecodeString(15234))) * drr(StringPool.DecodeString(15158))
                        End If
                    ' The three values 15322, 15325 and 15330 share TotalEmpresa2. Rows whose
                    ' field 8083 is 4 are skipped, as in the other buckets.
                    Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                        If drr(StringPool.DecodeString(8083)) <> 4 Then
                            If impuestoincluido = True Then
                                TotalEmpresa2 += drr(StringPool.DecodeString(8138))
                            Else
                                TotalEmpresa2 = TotalEmpresa2 + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                            End If
                        End If
                    ' Value 15337 has its own total, TotalEmpresa3. It is added into TotalFacturas
                    ' just before the totals are written.
                    Case StringPool.DecodeString(15337)
                        If drr(StringPool.DecodeString(8083)) <> 4 Then
                            If impuestoincluido = True Then
                                TotalEmpresa3 += drr(StringPool.DecodeString(8138))
                            Else
                                TotalEmpresa3 = TotalEmpresa3 + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                            End If
                        End If
                End Select

                ' Second classification on field 15247. It sets the display columns 1884 and 1912
                ' and may rebuild description column 5830, which so far holds field 11984
                ' unchanged.
                Select Case drr(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                        dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                        dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                            ' For values 15274 and 15330 the description becomes field 15158,
                            ' separator 15175, pool text 29038, then field 11984. So a quantity of
                            ' 3 leads the text with 3.
                            dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & drr(StringPool.DecodeString(11984))
                        End If
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                            dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & drr(StringPool.DecodeString(11984))
                        End If
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & drr(StringPool.DecodeString(11984))
                        End If
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then
                            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & drr(StringPool.DecodeString(11984))
                        End If
                    Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                        dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                        dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                        ' For values 15271 and 15325 the description starts with an integer looked
                        ' up by field 7899. That value is then joined to field 11984 with pool
                        ' text 29192.
                        dr(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, drr(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & drr(StringPool.DecodeString(11984))
                End Select

                ' A row with field 8083 equal to 4 stays in the report, but its description is
                ' prefixed with pool text 11953 and its three amount columns are zeroed. This
                ' matches the condition that kept it out of TotalFacturas and the TotalEmpresa
                ' buckets above.
                If drr(StringPool.DecodeString(8083)) = 4 Then
                    dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & drr(StringPool.DecodeString(11984))
                    dr(StringPool.DecodeString(4404)) = 0
                    dr(StringPool.DecodeString(5894)) = 0
                    dr(StringPool.DecodeString(5913)) = 0
                End If
                ' Rows are only added in memory here. Nothing reaches the reporting database until
                ' da.Update runs after every pass.
                dtTable.Rows.Add(dr)
            End If
        End While
        drr.Close()

        ' Second sales pass over a different query (prefix 154356). Its store clause begins with
        ' pool 11626 and its fixed ending is pool text 11772. Row building repeats the first pass.
        consulta = StringPool.DecodeString(154356) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            consulta = consulta & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
        End If
        consulta = consulta & StringPool.DecodeString(11772)
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        While drr.Read
            ' The same skip rule as the first pass applies here. Such rows add field 8138 to
            ' TotalCliente and produce no report row.
            If drr(StringPool.DecodeString(15234)) = 2 And drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                TotalCliente += drr(StringPool.DecodeString(8138))
            Else
                Dim dr As DataRow = dtTable.NewRow
                dr(StringPool.DecodeString(40640)) = Emp_Nombre
                dr(StringPool.DecodeString(40655)) = espacio
                If migracion = True Then dr(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                dr(StringPool.DecodeString(1944)) = Desde
                dr(StringPool.DecodeString(1957)) = Hasta
                dr(StringPool.DecodeString(5774)) = drr(StringPool.DecodeString(7878))
                dr(StringPool.DecodeString(4360)) = drr(StringPool.DecodeString(7899))
                dr(StringPool.DecodeString(5787)) = drr(StringPool.DecodeString(7899))
                ' In this pass column 5787 receives one of two suffixes. Which one depends only on
                ' FacturasPeruChile, so every row of this pass is marked.
                If FacturasPeruChile = True Then
                    dr(StringPool.DecodeString(5787)) = dr(StringPool.DecodeString(5787)) & StringPool.DecodeString(131514)
                Else
                    dr(StringPool.DecodeString(5787)) = dr(StringPool.DecodeString(5787)) & StringPool.DecodeString(131519)
                End If
                dr(StringPool.DecodeString(5802)) = drr(StringPool.DecodeString(1767))
                dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(11984))
                dr(StringPool.DecodeString(5868)) = drr(StringPool.DecodeString(15182))
                dr(StringPool.DecodeString(5881)) = drr(StringPool.DecodeString(7967))
                dr(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValue(SalesDatabase, drr(StringPool.DecodeString(15234)), drr(StringPool.DecodeString(15247)))

                ' The same three-column tax split as the first pass. The amount, tax and total
                ' columns therefore agree across passes for the same kind of data.
                If impuestoincluido = True Then
                    dr(StringPool.DecodeString(4404)) = drr(StringPool.DecodeString(8138)) - (drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168)))
                    dr(StringPool.DecodeString(5894)) = drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168))
                    dr(StringPool.DecodeString(5913)) = drr(StringPool.DecodeString(8138))
                Else
                    dr(StringPool.DecodeString(4404)) = drr(StringPool.DecodeString(8138))
                    dr(StringPool.DecodeString(5894)) = drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168))
                    dr(StringPool.DecodeString(5913)) = drr(StringPool.DecodeString(8138)) + (drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168)))
                End If

                Select Case drr(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                        If drr(StringPool.DecodeString(15234)) <> 2 Then
                            If drr(StringPool.DecodeString(8083)) <> 4 Then TotalFacturas += drr(StringPool.DecodeString(8138))
                            TotalVales += 1 * drr(StringPool.DecodeString(15158))
                        End If
                        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Then
                            dr(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                        End If
                    Case StringPool.DecodeString(15279)
                        If drr(StringPool.DecodeString(8083)) <> 4 Then TotalEmpresa += drr(StringPool.DecodeString(8138))
                        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                            TotalEmpresa1 += DbQueries.GetNumericValueFiltered(SalesDatabase, drr(StringPool.DecodeString(15234)), IIf(IsDBNull(drr(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), drr(StringPool.DecodeString(15282)))) * drr(StringPool.DecodeString(15158))
                        Else
                            TotalEmpresa1 += DbQueries.GetDoubleById(SalesDatabase, drr(StringPool.DecodeString(15234))) * drr(StringPool.DecodeString(15158))
                        End If
                    ' Buckets for TotalEmpresa2 and TotalEmpresa3 apply the tax flag and the field
                    ' 8083 exclusion in the same way as the first pass.
                    Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                        If drr(StringPool.DecodeString(8083)) <> 4 Then
                            If impuestoincluido = True Then
                                TotalEmpresa2 += drr(StringPool.DecodeString(8138))
                            Else
                                TotalEmpresa2 = TotalEmpresa2 + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                            End If
                        End If
                    Case StringPool.DecodeString(15337)
                        If drr(StringPool.DecodeString(8083)) <> 4 Then
                            If impuestoincluido = True Then
                                TotalEmpresa3 += drr(StringPool.DecodeString(8138))
                            Else
                                TotalEmpresa3 = TotalEmpresa3 + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                            End If
                        End If
                End Select

                ' Display columns and description rebuilding follow the same rules as in the first
                ' pass, keyed on field 15247.
                Select Case drr(StringPool.DecodeString(15247))
                    Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                        dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                        dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                            dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & drr(StringPool.DecodeString(11984))
                        End If
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                            dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & drr(StringPool.DecodeString(11984))
                        End If
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & drr(StringPool.DecodeString(11984))
                        End If
                        If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then
                            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & drr(StringPool.DecodeString(11984))
                        End If
                    Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                        dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
                        dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
                        dr(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, drr(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & drr(StringPool.DecodeString(11984))
                End Select

                ' Rows with field 8083 equal to 4 are zeroed and prefixed here as well, after the
                ' description rebuild. The prefix therefore wins over any text set by the select
                ' above.
                If drr(StringPool.DecodeString(8083)) = 4 Then
                    dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & drr(StringPool.DecodeString(11984))
                    dr(StringPool.DecodeString(4404)) = 0
                    dr(StringPool.DecodeString(5894)) = 0
                    dr(StringPool.DecodeString(5913)) = 0
                End If
                dtTable.Rows.Add(dr)
            End If
        End While
        drr.Close()

        ' Third sales pass, run only when List_Completo is True. It has its own query prefix
        ' 155492, store clause prefix 94206 and fixed ending 94303.
        If List_Completo = True Then
            consulta = StringPool.DecodeString(155492) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                consulta = consulta & StringPool.DecodeString(94206) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
            End If
            consulta = consulta & StringPool.DecodeString(94303)
            drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            While drr.Read
                If drr(StringPool.DecodeString(15234)) = 2 And drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Then
                    TotalCliente += drr(StringPool.DecodeString(8138))
                Else
                    Dim dr As DataRow = dtTable.NewRow
                    dr(StringPool.DecodeString(40640)) = Emp_Nombre
                    dr(StringPool.DecodeString(40655)) = espacio
                    If migracion = True Then dr(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                    dr(StringPool.DecodeString(1944)) = Desde
                    dr(StringPool.DecodeString(1957)) = Hasta
                    dr(StringPool.DecodeString(5774)) = drr(StringPool.DecodeString(7878))
                    dr(StringPool.DecodeString(4360)) = drr(StringPool.DecodeString(7899))
                    ' No suffix is appended to column 5787 in this pass. The column holds field
                    ' 7899 exactly as read.
                    dr(StringPool.DecodeString(5787)) = drr(StringPool.DecodeString(7899))
                    dr(StringPool.DecodeString(5802)) = drr(StringPool.DecodeString(1767))
                    dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(11984))
                    dr(StringPool.DecodeString(5868)) = drr(StringPool.DecodeString(15182))
                    dr(StringPool.DecodeString(5881)) = drr(StringPool.DecodeString(7967))
                    dr(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValue(SalesDatabase, drr(StringPool.DecodeString(15234)), drr(StringPool.DecodeString(15247)))

                    If impuestoincluido = True Then
                        dr(StringPool.DecodeString(4404)) = drr(StringPool.DecodeString(8138)) - (drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168)))
                        dr(StringPool.DecodeString(5894)) = drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168))
                        dr(StringPool.DecodeString(5913)) = drr(StringPool.DecodeString(8138))
                    Else
                        dr(StringPool.DecodeString(4404)) = drr(StringPool.DecodeString(8138))
                        dr(StringPool.DecodeString(5894)) = drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168))
                        dr(StringPool.DecodeString(5913)) = drr(StringPool.DecodeString(8138)) + (drr(StringPool.DecodeString(8151)) + drr(StringPool.DecodeString(8168)))
                    End If

                    Select Case drr(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
                            If drr(StringPool.DecodeString(15234)) <> 2 Then
                                If drr(StringPool.DecodeString(8083)) <> 4 Then TotalFacturas += drr(StringPool.DecodeString(8138))
                                TotalVales += 1 * drr(StringPool.DecodeString(15158))
                            End If
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                dr(StringPool.DecodeString(4456)) = StringPool.DecodeString(150861)
                            End If
                        Case StringPool.DecodeString(15279)
                            If drr(StringPool.DecodeString(8083)) <> 4 Then
                                If impuestoincluido = True Then
                                    TotalEmpresa += drr(StringPool.DecodeString(8138))
                                Else
                                    TotalEmpresa = TotalEmpresa + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                                End If
                            End If
                            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                                TotalEmpresa1 += DbQueries.GetNumericValueFiltered(SalesDatabase, drr(StringPool.DecodeString(15234)), IIf(IsDBNull(drr(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), drr(StringPool.DecodeString(15282)))) * drr(StringPool.DecodeString(15158))
                            Else
                                TotalEmpresa1 += DbQueries.GetDoubleById(SalesDatabase, drr(StringPool.DecodeString(15234))) * drr(StringPool.DecodeString(15158))
                            End If
                        Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
                            If drr(StringPool.DecodeString(8083)) <> 4 Then
                                If impuestoincluido = True Then
                                    TotalEmpresa2 += drr(StringPool.DecodeString(8138))
                                Else
                                    TotalEmpresa2 = TotalEmpresa2 + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                                End If
                            End If
                        Case StringPool.DecodeString(15337)
                            If drr(StringPool.DecodeString(8083)) <> 4 Then
                                If impuestoincluido = True Then
                                    TotalEmpresa3 += drr(StringPool.DecodeString(8138))
                                Else
                                    TotalEmpresa3 = TotalEmpresa3 + drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                                End If
                            End If
                    End Select

                    ' This select only rebuilds the description. Columns 1884 and 1912 are set
                    ' after it, so every row of this pass carries the fixed pool values 15346 and
                    ' 15349.
                    Select Case drr(StringPool.DecodeString(15247))
                        Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023)
                            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                                dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & drr(StringPool.DecodeString(11984))
                            End If
                            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                                dr(StringPool.DecodeString(5830)) = drr(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & drr(StringPool.DecodeString(11984))
                            End If
                            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                                dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & drr(StringPool.DecodeString(11984))
                            End If
                            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then
                                dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & drr(StringPool.DecodeString(11984))
                            End If
                        Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
                            dr(StringPool.DecodeString(5830)) = DbQueries.GetIntegerById(SalesDatabase, drr(StringPool.DecodeString(7899))) & StringPool.DecodeString(29192) & drr(StringPool.DecodeString(11984))
                    End Select

                    ' The zeroing for field 8083 equal to 4 happens before the fixed display
                    ' columns are set. It therefore only affects the description and amount
                    ' columns.
                    If drr(StringPool.DecodeString(8083)) = 4 Then
                        dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & drr(StringPool.DecodeString(11984))
                        dr(StringPool.DecodeString(4404)) = 0
                        dr(StringPool.DecodeString(5894)) = 0
                        dr(StringPool.DecodeString(5913)) = 0
                    End If
                    dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                    dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)
                    dtTable.Rows.Add(dr)
                End If
            End While
        End If

        ' TotalOtrasventas is assigned rather than accumulated, so it holds the single value from
        ' this query. A DBNull result becomes 0. The store clause uses tiendaSel twice.
        consulta = StringPool.DecodeString(61315) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(61709)
        If tiendaSel <> "" Then
            consulta = consulta & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(1098)
        End If
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If drr.Read = True Then
            TotalOtrasventas = IIf(IsDBNull(drr(StringPool.DecodeString(61776))), 0, drr(StringPool.DecodeString(61776)))
        End If

        ' TotalArqueo comes from one more single-value query with its own store clause. A missing
        ' row leaves it 0, and a DBNull value sets it to 0.
        consulta = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            consulta = consulta & StringPool.DecodeString(94815) & tiendaSel & StringPool.DecodeString(1098)
        End If
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If drr.Read = True Then
            TotalArqueo = IIf(IsDBNull(drr(StringPool.DecodeString(62499))), 0, drr(StringPool.DecodeString(62499)))
        End If

        ' Fourth pass over the rows of query 157056. Every row read becomes a report row. Two
        ' fixed pool texts, 153115 and 15000, are appended after the optional store clause, in
        ' that order.
        consulta = StringPool.DecodeString(157056) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            consulta = consulta & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
        End If
        consulta = consulta & StringPool.DecodeString(153115)
        consulta = consulta & StringPool.DecodeString(15000)
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        While drr.Read
            Dim dr As DataRow = dtTable.NewRow
            dr(StringPool.DecodeString(40640)) = Emp_Nombre
            dr(StringPool.DecodeString(40655)) = espacio
            If migracion = True Then dr(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
            dr(StringPool.DecodeString(1944)) = Desde
            dr(StringPool.DecodeString(1957)) = Hasta
            dr(StringPool.DecodeString(5774)) = drr(StringPool.DecodeString(7878))
            dr(StringPool.DecodeString(4360)) = drr(StringPool.DecodeString(7899))
            ' Column 5787 joins field 7899 and field 18604 with pool separator 18597. The
            ' date-like column 5802 comes from field 17215 rather than the field 1767 used in the
            ' sales passes.
            dr(StringPool.DecodeString(5787)) = drr(StringPool.DecodeString(7899)) & StringPool.DecodeString(18597) & drr(StringPool.DecodeString(18604))
            dr(StringPool.DecodeString(5802)) = drr(StringPool.DecodeString(17215))
            ' The description is prefixed with pool text 18627, so these rows are told apart from
            ' the sales rows in the same table.
            dr(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & drr(StringPool.DecodeString(11984))
            dr(StringPool.DecodeString(5868)) = drr(StringPool.DecodeString(15182))
            dr(StringPool.DecodeString(5881)) = drr(StringPool.DecodeString(7967))
            dr(StringPool.DecodeString(4456)) = DbQueries.LookupCodeValue(SalesDatabase, drr(StringPool.DecodeString(15234)), drr(StringPool.DecodeString(15247)))
            ' These rows store amount and total as negative values, while the tax column stays
            ' positive. Field 8168 is read through IIf here, so a DBNull counts as 0 instead of
            ' failing the addition.
            dr(StringPool.DecodeString(4404)) = -(drr(StringPool.DecodeString(8138)) + (drr(StringPool.DecodeString(8151)) + IIf(IsDBNull(drr(StringPool.DecodeString(8168))), 0, drr(StringPool.DecodeString(8168)))))
            dr(StringPool.DecodeString(5894)) = drr(StringPool.DecodeString(8151)) + IIf(IsDBNull(drr(StringPool.DecodeString(8168))), 0, drr(StringPool.DecodeString(8168)))
            dr(StringPool.DecodeString(5913)) = -drr(StringPool.DecodeString(8138))

            ' The first bucket is reduced by field 8138 and TotalVales by field 15158. Neither
            ' field 15234 nor field 8083 is checked first in this pass.
            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15268) Or drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15271) Or drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Then
                TotalFacturas -= drr(StringPool.DecodeString(8138))
                TotalVales -= 1 * drr(StringPool.DecodeString(15158))
            End If
            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15279) Then
                If drr(StringPool.DecodeString(8083)) <> 4 Then
                    If impuestoincluido = True Then
                        TotalEmpresa -= drr(StringPool.DecodeString(8138))
                    Else
                        TotalEmpresa = TotalEmpresa - drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                    End If
                End If
                ' TotalEmpresa1 is reduced by the same lookup-times-quantity product the sales
                ' passes add. The same tipo_Programa test chooses between the filtered and the
                ' plain lookup.
                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                    TotalEmpresa1 -= DbQueries.GetNumericValueFiltered(SalesDatabase, drr(StringPool.DecodeString(15234)), IIf(IsDBNull(drr(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), drr(StringPool.DecodeString(15282)))) * drr(StringPool.DecodeString(15158))
                Else
                    TotalEmpresa1 -= DbQueries.GetDoubleById(SalesDatabase, drr(StringPool.DecodeString(15234))) * drr(StringPool.DecodeString(15158))
                End If
            End If
            ' TotalEmpresa2 is reduced for the three shared values. The tax flag chooses between
            ' subtracting field 8138 alone and the combined expression.
            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15322) Or drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15325) Or drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then
                If impuestoincluido = True Then
                    TotalEmpresa2 -= drr(StringPool.DecodeString(8138))
                Else
                    TotalEmpresa2 = TotalEmpresa2 - drr(StringPool.DecodeString(8138)) + drr(StringPool.DecodeString(8151))
                End If
            End If
            If drr(StringPool.DecodeString(15247)) = StringPool.DecodeString(95982) Then TotalEmpresa3 -= drr(StringPool.DecodeString(8138))
            ' Every row of this pass gets fixed display values 18735 and 95987, whatever bucket it
            ' fell into.
            dr(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)
            dr(StringPool.DecodeString(1912)) = StringPool.DecodeString(95987)
            dtTable.Rows.Add(dr)
        End While

        ' TotalOperacionesSalida is a single value from its own query. A DBNull result becomes 0,
        ' and with no row it stays at its initial 0.
        consulta = StringPool.DecodeString(62510) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            consulta = consulta & StringPool.DecodeString(62642) & tiendaSel & StringPool.DecodeString(1098)
        End If
        drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
        If drr.Read = True Then
            TotalOperacionesSalida = IIf(IsDBNull(drr(StringPool.DecodeString(62499))), 0, drr(StringPool.DecodeString(62499)))
        End If

        ' TotalRecibos is only looked up for single-day reports, like TotalAnticipos. Over a
        ' longer range it stays 0 and so drops out of the cash figure.
        If Desde = Hasta Then
            consulta = StringPool.DecodeString(62699) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                consulta = consulta & StringPool.DecodeString(62826) & tiendaSel & StringPool.DecodeString(1098)
            End If
            drr = SalesDatabase.ConsultaBD_DataTableReader(consulta)
            If drr.Read = True Then
                TotalRecibos = IIf(IsDBNull(drr(StringPool.DecodeString(62499))), 0, drr(StringPool.DecodeString(62499)))
            End If
        End If

        ' Update sends every row added above through the generated insert command. If an insert
        ' throws, the totals below are never written.
        Dim resUpdate As Integer = da.Update(dtTable)
        ' TotalFacturas is widened here, after Update. The written invoice total therefore
        ' includes the TotalEmpresa2 and TotalEmpresa3 buckets, while TotalEmpresa is written
        ' separately.
        TotalFacturas = TotalFacturas + TotalEmpresa2 + TotalEmpresa3
        ' CStr formats the Double with the current culture. The Replace swaps substring 21792 for
        ' 4528 before the number is embedded in the statement text, so the statement does not
        ' depend on the regional number format.
        Dim resGrabacion As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21725) & Replace(CStr(TotalFacturas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(21795) & Replace(CStr(TotalEmpresa), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(21862) & Replace(CStr(TotalEmpresa1), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(21925) & Replace(CStr(TotalVales), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        bdInformes.GrabacionBD(StringPool.DecodeString(21988) & Replace(CStr(TotalAnticipos), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' ContadorVales is a Long, but it goes through the same CStr and Replace step as the
        ' Double totals before being embedded.
        resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(CStr(ContadorVales), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(22118) & Replace(CStr(TotalOperacionesSalida), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(CStr(TotalOtrasventas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        Dim TotalPeriodo As Double = 0
        ' TotalPeriodo comes from a range sum in DbQueries, called with the text of -1 as its
        ' third argument and the current tiendaSel.
        TotalPeriodo = DbQueries.GetSumByDateRange(SalesDatabase, Desde, Hasta, CStr(-1), tiendaSel)
        ' Fixed statement 96030 runs before any of the summary lines below are written.
        bdInformes.GrabacionBD(StringPool.DecodeString(96030))
        ' TotalCaja adds TotalAnticipos, TotalCliente and TotalArqueo and subtracts
        ' TotalOtrasventas, TotalOperacionesSalida, TotalRecibos and then TotalPeriodo. For 10, 5,
        ' 20, 30, 0, 100 and 50 in that order: -10-5+20+30-0+100 = 135, then 135-50 = 85.
        Dim TotalCaja As Double = -TotalOtrasventas - TotalOperacionesSalida + TotalAnticipos + TotalCliente - TotalRecibos + TotalArqueo
        TotalCaja -= TotalPeriodo

        ' Each summary line is written only when its total is above zero, so zero or negative
        ' totals leave no line. Prefix 63149 goes with the totals that TotalCaja subtracts and
        ' prefix 63458 with those it adds.
        If TotalPeriodo > 0 Then
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(TotalPeriodo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63254))
        End If
        If TotalCliente > 0 Then
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(TotalCliente), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63661))
        End If
        If TotalOtrasventas > 0 Then bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(TotalOtrasventas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63372))
        If TotalOperacionesSalida > 0 Then
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(TotalOperacionesSalida), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63419))
        End If
        If TotalArqueo > 0 Then
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(TotalArqueo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63561))
        End If
        If TotalAnticipos > 0 Then
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(TotalAnticipos), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63626))
        End If
        If TotalRecibos > 0 Then
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(TotalRecibos), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63710))
        End If
        ' TotalCaja is written unconditionally, including when it is zero or negative.
        resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(63755) & Replace(CStr(TotalCaja), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' When idiomaTrad differs from pool value 31787, each label is fetched from SalesDatabase
        ' through GetOrCreateValue by a fixed key and embedded between a statement prefix and
        ' closing text 1098.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(82095)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(158166)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(158215)) & StringPool.DecodeString(1098))
            ' The last two labels append Desde and Hasta through ToShortDateString, which follows
            ' the current culture, after pool separator 4295.
            resGrabacion = bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString & StringPool.DecodeString(1098))
        End If

    End Sub

End Class
