' Builds a sales listing for the Desde to Hasta range, optionally narrowed to the store in
' tiendaSel, by reading outer records from SalesDatabase and expanding each one into detail rows.
' These rows go into a DataTable that an OleDb adapter on conexionInformes later inserts. Four
' outer passes share one row layout: two add positive lines, a third runs only when List_Completo
' is set, and a fourth adds negated lines that subtract from the running totals. After the line
' insert, the scalar totals gathered along the way are sent through bdInformes.GrabacionBD. A
' second adapter pass then reloads TablaTicks from another pooled select and inserts one row per
' record of a further range query. When idiomaTrad differs from a pooled value, a final series of
' GrabacionBD calls appends values obtained from DbQueries.GetOrCreateValue.
Imports Utilidades.Idiomas
Imports System.Data.OleDb
Imports Resources

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Reads its inputs from class state, not parameters: Desde, Hasta, tiendaSel,
    ''' impuestoincluido, List_Completo, FacturasPeruChile, migracion, idiomaTrad, Emp_Nombre,
    ''' espacio and _dateFormat must all be set before the call. Dates and the store value are
    ''' concatenated straight into the query text, so their formatting decides what each query
    ''' matches.
    ''' </summary>
    Public Sub CrearListadoVentasxPackSpa()
        Dim sSql As String = ""
        Dim LecTick As DataTableReader
        Dim Lector As DataTableReader
        ' Stays 0 unless the range is a single day and the lookup returns a row. It is written out
        ' with the other totals either way.
        Dim Acum_total As Double = 0
        ' Goes up once per outer record in the first three passes, including records that yield no
        ' detail rows. The negative fourth pass does not touch it.
        Dim Acum_NumVentas As Long = 0
        ' In the first two passes it grows only for detail lines whose type field matches a pooled
        ' value; the third pass adds every line and the fourth subtracts every line.
        Dim Acum_Importe As Double = 0
        ' Kept as Double because it sums quantity values read from the detail readers rather than
        ' counting rows.
        Dim Acum_NumArticulos As Double = 0
        ' Each of these three receives one scalar read, and each falls back to 0 when the query
        ' returns no row or a DBNull value.
        Dim Acum_hostelero As Double = 0
        Dim Acum_importeNeteo As Double = 0
        Dim Acum_unidades As Double = 0


        ' Runs a pooled command on the report database before the adapter loads TablaTicks, so it
        ' takes effect ahead of the first fill.
        Dim resultado As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(121))
        Dim TablaTicks As New DataTable
        ' The command builder generates the insert command from this select's schema.
        ' GetInsertCommand(True) names its parameters after the columns, and assigning it
        ' explicitly is what lets the later Update insert the rows added here.
        Dim dAdapter As New Data.OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cBuilder As New OleDb.OleDbCommandBuilder(dAdapter)
        dAdapter.InsertCommand = cBuilder.GetInsertCommand(True)

        ' Loads the schema, and any rows the select returns, into TablaTicks. Loaded rows are
        ' Unchanged, so only rows added afterwards are inserted on Update.
        Dim filasLector As Integer = dAdapter.Fill(TablaTicks)

        ' A one-day range is the only case that looks up Acum_total; wider ranges leave it at 0.
        If Desde = Hasta Then

            sSql = StringPool.DecodeString(5224) & Format(Desde, _dateFormat) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)
            Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            ' Only the first returned row is used. Unlike the later scalar reads, this one has no
            ' DBNull fallback.
            If Lector.Read Then
                Acum_total = Lector.Item(StringPool.DecodeString(5958))
            End If
        End If

        ' First pass: the date range is formatted with _dateFormat and placed between pooled
        ' fragments.
        sSql = StringPool.DecodeString(134644) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        ' The optional store filter inserts tiendaSel three times. The closing fragment is
        ' appended after it, so it stays at the end whether or not the filter is present.
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(40483)
        sSql = sSql & StringPool.DecodeString(7778)
        Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        Dim nuevafila2 As DataRow
        While Lector.Read()
            Acum_NumVentas += 1

            ' The detail query is keyed by a value of the current outer record, so it runs once
            ' per outer record while the outer reader stays open.
            sSql = StringPool.DecodeString(135520) & Lector.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(135658)
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(129044) & tiendaSel & StringPool.DecodeString(1098)
            LecTick = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            While LecTick.Read()

                ' NewRow takes its columns from the schema that the earlier fill loaded; the
                ' assignments below depend on those column names existing.
                nuevafila2 = TablaTicks.NewRow

                nuevafila2.Item(StringPool.DecodeString(5774)) = Lector.Item(StringPool.DecodeString(7878))
                nuevafila2.Item(StringPool.DecodeString(4360)) = Lector.Item(StringPool.DecodeString(7899))
                ' The same outer field fills two different columns here. The fourth pass fills the
                ' second of them with a concatenated value instead.
                nuevafila2.Item(StringPool.DecodeString(5787)) = Lector.Item(StringPool.DecodeString(7899))
                nuevafila2.Item(StringPool.DecodeString(5802)) = Lector.Item(StringPool.DecodeString(1767))

                nuevafila2.Item(StringPool.DecodeString(1835)) = LecTick.Item(StringPool.DecodeString(15234))
                nuevafila2.Item(StringPool.DecodeString(84199)) = LecTick.Item(StringPool.DecodeString(15158))
                nuevafila2.Item(StringPool.DecodeString(5830)) = LecTick.Item(StringPool.DecodeString(11984))
                nuevafila2.Item(StringPool.DecodeString(5868)) = LecTick.Item(StringPool.DecodeString(15182))

                nuevafila2.Item(StringPool.DecodeString(5881)) = Lector.Item(StringPool.DecodeString(7967))
                nuevafila2.Item(StringPool.DecodeString(4456)) = Lector.Item(StringPool.DecodeString(8083))

                ' Derives three amount columns from one detail amount and two tax parts. Example
                ' with amount 121 and parts 21 and 0: when tax is included the columns get 100, 21
                ' and 121; otherwise they get 121, 21 and 142.
                If impuestoincluido Then

                    nuevafila2.Item(StringPool.DecodeString(4404)) = LecTick.Item(StringPool.DecodeString(8138)) - (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                    nuevafila2.Item(StringPool.DecodeString(5894)) = LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))
                    nuevafila2.Item(StringPool.DecodeString(37425)) = LecTick.Item(StringPool.DecodeString(8138))
                Else

                    nuevafila2.Item(StringPool.DecodeString(4404)) = LecTick.Item(StringPool.DecodeString(8138))
                    nuevafila2.Item(StringPool.DecodeString(5894)) = LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))
                    nuevafila2.Item(StringPool.DecodeString(37425)) = LecTick.Item(StringPool.DecodeString(8138)) + (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                End If


                ' Only lines whose type field equals this pooled value feed the totals. Lines of
                ' other types are still added to the table but are left out of Acum_Importe and
                ' Acum_NumArticulos.
                If LecTick.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                    Acum_Importe += LecTick.Item(StringPool.DecodeString(8138))
                    ' Multiplying by 1 forces numeric late-bound arithmetic on the reader's Object
                    ' value before it is added.
                    Acum_NumArticulos += (1 * LecTick.Item(StringPool.DecodeString(15158)))
                End If


                ' Fixed label columns identify which pass produced the row.
                nuevafila2.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                nuevafila2.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)

                ' These two overrides rewrite the same description column with different prefixes.
                ' The second check runs last, so a line that meets both conditions ends up with
                ' the prefix chosen for outer type 4.
                If LecTick.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then nuevafila2.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29061) & LecTick.Item(StringPool.DecodeString(11984))
                If Lector.Item(StringPool.DecodeString(8083)) = 4 Then nuevafila2.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & LecTick.Item(StringPool.DecodeString(11984))

                ' The row is marked Added, and nothing reaches the database until the adapter's
                ' Update call after all passes.
                TablaTicks.Rows.Add(nuevafila2)

            End While

        End While

        ' Second pass, built the same way as the first but using its own pooled query fragments.
        ' It also counts outer records into Acum_NumVentas.
        sSql = StringPool.DecodeString(135800) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(40483)
        sSql = sSql & StringPool.DecodeString(11772)
        Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        Dim nuevafila3 As DataRow
        While Lector.Read()
            Acum_NumVentas += 1

            ' The detail lookup for this pass uses different pooled fragments, but it is still
            ' keyed by the same outer field.
            sSql = StringPool.DecodeString(136708) & Lector.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(136854)
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(137002) & tiendaSel & StringPool.DecodeString(1098)
            LecTick = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            While LecTick.Read()

                nuevafila3 = TablaTicks.NewRow

                nuevafila3.Item(StringPool.DecodeString(5774)) = Lector.Item(StringPool.DecodeString(7878))
                nuevafila3.Item(StringPool.DecodeString(4360)) = Lector.Item(StringPool.DecodeString(7899))
                nuevafila3.Item(StringPool.DecodeString(5787)) = Lector.Item(StringPool.DecodeString(7899))
                nuevafila3.Item(StringPool.DecodeString(5802)) = Lector.Item(StringPool.DecodeString(1767))

                nuevafila3.Item(StringPool.DecodeString(1835)) = LecTick.Item(StringPool.DecodeString(15234))
                nuevafila3.Item(StringPool.DecodeString(84199)) = LecTick.Item(StringPool.DecodeString(15158))
                nuevafila3.Item(StringPool.DecodeString(5830)) = LecTick.Item(StringPool.DecodeString(11984))
                nuevafila3.Item(StringPool.DecodeString(5868)) = LecTick.Item(StringPool.DecodeString(15182))

                nuevafila3.Item(StringPool.DecodeString(5881)) = Lector.Item(StringPool.DecodeString(7967))
                nuevafila3.Item(StringPool.DecodeString(4456)) = Lector.Item(StringPool.DecodeString(8083))

                If impuestoincluido Then

                    nuevafila3.Item(StringPool.DecodeString(4404)) = LecTick.Item(StringPool.DecodeString(8138)) - (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                    nuevafila3.Item(StringPool.DecodeString(5894)) = LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))
                    nuevafila3.Item(StringPool.DecodeString(37425)) = LecTick.Item(StringPool.DecodeString(8138))
                Else

                    nuevafila3.Item(StringPool.DecodeString(4404)) = LecTick.Item(StringPool.DecodeString(8138))
                    nuevafila3.Item(StringPool.DecodeString(5894)) = LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))
                    nuevafila3.Item(StringPool.DecodeString(37425)) = LecTick.Item(StringPool.DecodeString(8138)) + (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                End If


                ' The same type-field condition as in the first pass controls whether this line
                ' adds to the totals.
                If LecTick.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                    Acum_Importe += LecTick.Item(StringPool.DecodeString(8138))
                    Acum_NumArticulos += (1 * LecTick.Item(StringPool.DecodeString(15158)))
                End If


                nuevafila3.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                ' IIf evaluates both pooled strings and then picks the label by FacturasPeruChile,
                ' so this column depends on that flag while the other passes use fixed labels.
                nuevafila3.Item(StringPool.DecodeString(1912)) = IIf(FacturasPeruChile, StringPool.DecodeString(137075), StringPool.DecodeString(137128))

                If LecTick.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then nuevafila3.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29061) & LecTick.Item(StringPool.DecodeString(11984))
                If Lector.Item(StringPool.DecodeString(8083)) = 4 Then nuevafila3.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & LecTick.Item(StringPool.DecodeString(11984))

                TablaTicks.Rows.Add(nuevafila3)

            End While

        End While

        Dim nuevafila4 As DataRow
        ' Third pass, run only when List_Completo is set. Its rows carry their own pair of labels.
        If List_Completo Then
            sSql = StringPool.DecodeString(131524) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(14844) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
            sSql = sSql & StringPool.DecodeString(15000)
            Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            While Lector.Read()
                ' Records in this pass also count toward Acum_NumVentas.
                Acum_NumVentas += 1

                sSql = StringPool.DecodeString(137181) & Lector.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(137367)
                If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(134123) & tiendaSel & StringPool.DecodeString(1098)
                LecTick = SalesDatabase.ConsultaBD_DataTableReader(sSql)
                While LecTick.Read()

                    nuevafila4 = TablaTicks.NewRow

                    nuevafila4.Item(StringPool.DecodeString(5774)) = Lector.Item(StringPool.DecodeString(7878))
                    nuevafila4.Item(StringPool.DecodeString(4360)) = Lector.Item(StringPool.DecodeString(7899))
                    nuevafila4.Item(StringPool.DecodeString(5787)) = Lector.Item(StringPool.DecodeString(7899))
                    nuevafila4.Item(StringPool.DecodeString(5802)) = Lector.Item(StringPool.DecodeString(1767))

                    nuevafila4.Item(StringPool.DecodeString(1835)) = LecTick.Item(StringPool.DecodeString(15234))
                    nuevafila4.Item(StringPool.DecodeString(84199)) = LecTick.Item(StringPool.DecodeString(15158))
                    nuevafila4.Item(StringPool.DecodeString(5830)) = LecTick.Item(StringPool.DecodeString(11984))
                    nuevafila4.Item(StringPool.DecodeString(5868)) = LecTick.Item(StringPool.DecodeString(15182))

                    nuevafila4.Item(StringPool.DecodeString(5881)) = Lector.Item(StringPool.DecodeString(7967))
                    nuevafila4.Item(StringPool.DecodeString(4456)) = Lector.Item(StringPool.DecodeString(8083))


                    If impuestoincluido Then

                        nuevafila4.Item(StringPool.DecodeString(4404)) = LecTick.Item(StringPool.DecodeString(8138)) - (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                        nuevafila4.Item(StringPool.DecodeString(5894)) = LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))
                        nuevafila4.Item(StringPool.DecodeString(37425)) = LecTick.Item(StringPool.DecodeString(8138))
                    Else

                        nuevafila4.Item(StringPool.DecodeString(4404)) = LecTick.Item(StringPool.DecodeString(8138))
                        nuevafila4.Item(StringPool.DecodeString(5894)) = LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))
                        nuevafila4.Item(StringPool.DecodeString(37425)) = LecTick.Item(StringPool.DecodeString(8138)) + (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                    End If


                    ' Here every detail line adds to the totals; there is no type-field check as
                    ' in the first two passes.
                    Acum_Importe += LecTick.Item(StringPool.DecodeString(8138))
                    Acum_NumArticulos += (1 * LecTick.Item(StringPool.DecodeString(15158)))

                    ' The description overrides follow the same order as in the earlier passes, so
                    ' the outer-type-4 prefix still takes precedence.
                    If LecTick.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then nuevafila4.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(29061) & LecTick.Item(StringPool.DecodeString(11984))
                    If Lector.Item(StringPool.DecodeString(8083)) = 4 Then nuevafila4.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & LecTick.Item(StringPool.DecodeString(11984))

                    nuevafila4.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                    nuevafila4.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)


                    TablaTicks.Rows.Add(nuevafila4)

                End While
            End While
        End If

        ' Reads a single scalar for the range into Acum_hostelero. Only the first row is read, and
        ' DBNull becomes 0.
        sSql = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(94815) & tiendaSel & StringPool.DecodeString(1098)
        Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        If Lector.Read Then Acum_hostelero = IIf(IsDBNull(Lector.Item(StringPool.DecodeString(62499))), 0, Lector.Item(StringPool.DecodeString(62499)))

        ' Fourth pass: it mirrors the earlier structure, but every amount and quantity it writes
        ' is negated, and it does not count into Acum_NumVentas.
        sSql = StringPool.DecodeString(94878) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
        sSql = sSql & StringPool.DecodeString(15000)
        Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        Dim nuevafila As DataRow
        While Lector.Read()

            sSql = StringPool.DecodeString(95792) & Lector.Item(StringPool.DecodeString(8320)) & StringPool.DecodeString(137513)
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(95917) & tiendaSel & StringPool.DecodeString(1098)
            LecTick = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            While LecTick.Read()
                nuevafila = TablaTicks.NewRow

                nuevafila.Item(StringPool.DecodeString(5774)) = Lector.Item(StringPool.DecodeString(7878))
                nuevafila.Item(StringPool.DecodeString(4360)) = Lector.Item(StringPool.DecodeString(7899))
                ' This column joins two outer fields with a pooled separator, while the other
                ' passes copy only the first field.
                nuevafila.Item(StringPool.DecodeString(5787)) = Lector.Item(StringPool.DecodeString(7899)) & StringPool.DecodeString(18597) & Lector.Item(StringPool.DecodeString(18604))
                nuevafila.Item(StringPool.DecodeString(5802)) = Lector.Item(StringPool.DecodeString(1767))

                nuevafila.Item(StringPool.DecodeString(1835)) = LecTick.Item(StringPool.DecodeString(15234))
                ' The quantity is negated so these rows offset the positive lines when the listing
                ' is summed.
                nuevafila.Item(StringPool.DecodeString(84199)) = -LecTick.Item(StringPool.DecodeString(15158))
                ' The description always gets a pooled prefix here; the type-based overrides of
                ' the other passes do not apply.
                nuevafila.Item(StringPool.DecodeString(5830)) = StringPool.DecodeString(18627) & LecTick.Item(StringPool.DecodeString(11984))
                nuevafila.Item(StringPool.DecodeString(5868)) = LecTick.Item(StringPool.DecodeString(15182))

                nuevafila.Item(StringPool.DecodeString(5881)) = Lector.Item(StringPool.DecodeString(7967))
                nuevafila.Item(StringPool.DecodeString(4456)) = Lector.Item(StringPool.DecodeString(8083))

                ' Same split as the positive passes, but with every result negated. Example with
                ' amount 121 and parts 21 and 0: tax included gives -100, -21 and -121; otherwise
                ' it gives -121, -21 and -142.
                If impuestoincluido Then
                    nuevafila.Item(StringPool.DecodeString(4404)) = -(LecTick.Item(StringPool.DecodeString(8138)) - (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))))
                    nuevafila.Item(StringPool.DecodeString(5894)) = -(LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                    nuevafila.Item(StringPool.DecodeString(37425)) = -LecTick.Item(StringPool.DecodeString(8138))
                Else
                    nuevafila.Item(StringPool.DecodeString(4404)) = -LecTick.Item(StringPool.DecodeString(8138))
                    nuevafila.Item(StringPool.DecodeString(5894)) = -(LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168)))
                    nuevafila.Item(StringPool.DecodeString(37425)) = -(LecTick.Item(StringPool.DecodeString(8138)) + (LecTick.Item(StringPool.DecodeString(8151)) + LecTick.Item(StringPool.DecodeString(8168))))

                End If

                ' Every line in this pass subtracts from the totals without any type check. Passes
                ' that add more than this one removes can still leave the totals negative.
                Acum_Importe -= LecTick.Item(StringPool.DecodeString(8138))
                Acum_NumArticulos -= (1 * LecTick.Item(StringPool.DecodeString(15158)))

                nuevafila.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(18735)
                nuevafila.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(95987)


                TablaTicks.Rows.Add(nuevafila)


            End While

        End While

        ' Scalar read for Acum_importeNeteo: only the first row is used, and DBNull becomes 0.
        sSql = StringPool.DecodeString(72104) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(72229) & tiendaSel & StringPool.DecodeString(1098)
        Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
        If Lector.Read Then Acum_importeNeteo = IIf(IsDBNull(Lector.Item(StringPool.DecodeString(62499))), 0, Lector.Item(StringPool.DecodeString(62499)))

        ' Compare returning 0 means the two DateTime values have equal ticks, the same single-day
        ' condition that guards the Acum_total lookup.
        If System.DateTime.Compare(Desde, Hasta) = 0 Then

            ' Only the date is formatted into this query, and the store filter is added only when
            ' tiendaSel is not empty.
            sSql = StringPool.DecodeString(71985) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(69762) & tiendaSel & StringPool.DecodeString(1098)
            Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)
            If Lector.Read Then Acum_unidades = IIf(IsDBNull(Lector.Item(StringPool.DecodeString(62499))), 0, Lector.Item(StringPool.DecodeString(62499)))


        End If

        ' A single Update sends every Added row from all four passes through the generated insert
        ' command. This must come before Reset, which would discard those rows.
        Dim Filas As Integer = dAdapter.Update(TablaTicks)

        ' Each total is turned into text by Replace's implicit string conversion, which follows
        ' the current culture. A pooled substring is then swapped before the value is appended to
        ' its command.
        Dim actulizaDatos As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21725) & Replace(Acum_Importe, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim actulizaDatos4 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21925) & Replace(Acum_NumArticulos, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' Acum_total is written even when the range spans several days, in which case it carries
        ' 0.
        Dim actulizaDatos6 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(21988) & Replace(Acum_total, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim actulizaDatos7 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(Acum_NumVentas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim actulizaDatos8 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(22118) & Replace(Acum_importeNeteo, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        Dim actulizaDatos9 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(Acum_hostelero, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' ToShortDateString formats the dates with the current culture, unlike the queries, which
        ' use _dateFormat.
        Dim actulizaDatos5 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) & Desde.ToShortDateString & StringPool.DecodeString(22313) & Hasta.ToShortDateString & StringPool.DecodeString(7637))

        ' The store value is sent through its own command only when migracion is set.
        If migracion Then
            Dim inserta_tienda As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
        End If

        ' This command runs after the totals are written and before TablaTicks is rebuilt for the
        ' second adapter.
        Dim actulizaDatos10 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(22378))

        ' Reset removes the rows and the columns as well, so the next fill builds the schema of
        ' the new select instead of keeping the first table's columns.
        TablaTicks.Reset()

        ' A new adapter and command builder are needed because the insert command is generated
        ' from the select it was built for.
        dAdapter = New Data.OleDb.OleDbDataAdapter(StringPool.DecodeString(22429), conexionInformes)
        cBuilder = New OleDb.OleDbCommandBuilder(dAdapter)
        dAdapter.InsertCommand = cBuilder.GetInsertCommand(True)

        dAdapter.Fill(TablaTicks)

        ' Range query for the second table, with the same optional store filter appended at the
        ' end.
        sSql = StringPool.DecodeString(22480) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(22991) & tiendaSel & StringPool.DecodeString(1098)
        Lector = SalesDatabase.ConsultaBD_DataTableReader(sSql)

        Dim nuevafilaPago As DataRow
        ' Each record becomes one new row with four columns copied from the reader. No totals are
        ' kept for this part.
        While Lector.Read

            nuevafilaPago = TablaTicks.NewRow
            nuevafilaPago(StringPool.DecodeString(1944)) = Lector.Item(StringPool.DecodeString(1726))
            nuevafilaPago(StringPool.DecodeString(1957)) = Lector.Item(StringPool.DecodeString(23030))
            nuevafilaPago(StringPool.DecodeString(1754)) = Lector.Item(StringPool.DecodeString(23039))
            nuevafilaPago(StringPool.DecodeString(5802)) = Lector.Item(StringPool.DecodeString(23052))
            TablaTicks.Rows.Add(nuevafilaPago)

        End While

        ' Inserts only the rows added after the fill, as with the first adapter.
        dAdapter.Update(TablaTicks)

        ' Runs only when idiomaTrad differs from a pooled value. Each call places the result of
        ' DbQueries.GetOrCreateValue for one pooled key between pooled fragments.
        If idiomaTrad <> StringPool.DecodeString(31787) Then

            Dim resIdioma1 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            ' The result of this call is not stored, unlike the numbered calls around it; the
            ' command is built and run the same way.
            bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            Dim resIdioma2 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            Dim resIdioma3 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            Dim resIdioma4 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            Dim resIdioma5 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            Dim resIdioma6 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            Dim resIdioma7 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            Dim resIdioma8 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            Dim resIdioma9 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            Dim resIdioma10 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32579)) & StringPool.DecodeString(1098))
            Dim resIdioma11 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32673)) & StringPool.DecodeString(1098))
            Dim resIdioma12 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32761)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32871)) & StringPool.DecodeString(1098))
            Dim resIdioma13 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32146) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33077)) & StringPool.DecodeString(1098))
            Dim resIdioma14 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33299)) & StringPool.DecodeString(1098))
            Dim resIdioma15 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33397)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(82141)) & StringPool.DecodeString(1098))
            ' These two calls add a formatted date after the looked-up value, using the same
            ' culture-dependent ToShortDateString as the header command.
            Dim resIdioma16 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString & StringPool.DecodeString(1098))
            ' Last command of the series, built the same way as the others and with its result
            ' discarded.
            bdInformes.GrabacionBD(StringPool.DecodeString(82168) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(126934)) & StringPool.DecodeString(1098))
        End If
    End Sub

End Class
