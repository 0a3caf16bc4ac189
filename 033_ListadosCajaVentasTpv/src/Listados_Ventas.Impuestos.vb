' Builds the sales-by-tax report in the reports database. It clears CABVENCV, loads listcv into a
' DataTable, and adds one row per sale or ticket in the Desde–Hasta range, optionally filtered by
' store. Each row splits an amount into a net part and a tax part, and the rows are written back
' through an OleDb adapter. The method then sums several period totals from the sales database and
' inserts them as summary lines in CABVENCV, followed by a combined balance. It depends on class
' state set elsewhere: Desde, Hasta, tiendaSel, migracion, impuestoincluido, List_Completo,
' Emp_Nombre, espacio and idiomaTrad.
Option Strict Off
Option Explicit On
Imports Resources
Imports Utilidades

Partial Public Class Listados_Ventas


    ''' <summary>
    ''' Work runs in a fixed order: clear the summary table, load the detail schema, append detail
    ''' rows from up to four queries, save them in one Update, then compute the totals and insert
    ''' the summary lines.
    ''' </summary>
    Public Sub CrearListadoVentasXImpuestos()
        Dim VLSQL As String = ""

        ' Emptying CABVENCV first means the summary lines inserted at the end are only those of
        ' this run; the count returned here is overwritten later.
        Dim linfor As Integer = bdInformes.GrabacionBD("Delete from CABVENCV")
        Dim reader As DataTableReader
        Dim dt As New DataTable
        ' The listcv query gives dt the column layout the report rows need. The command builder
        ' derives an INSERT from that layout, and GetInsertCommand(True) names its parameters
        ' after the columns.
        Dim da As New OleDb.OleDbDataAdapter("select * from listcv", conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill loads any existing listcv rows as Unchanged, so the final Update sends only the
        ' rows added by this method.
        da.Fill(dt)

        ' Dates are embedded between # signs as date literals using _dateFormat, and Between
        ' includes both bounds.
        VLSQL = "SELECT * " &
                "FROM VENTAS " &
                "WHERE FECHA Between #" & Format(Desde, _dateFormat) & _
                "# And #" & Format(Hasta, _dateFormat) & "# "
        ' The store clause is appended only when a store is chosen. Single quotes in tiendaSel are
        ' doubled so the value stays inside its SQL string literal.
        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(40327) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(40404) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If
        reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)
        While reader.Read
            ' The empty Then branch acts as a negation: a row is skipped only when it is both
            ' annulled and of type 2, and every other row becomes a report row.
            If (reader("Ven_Est") = "ANU" And reader("Ven_Tip") = 2) Then
            Else
                Dim nRow As DataRow
                nRow = dt.NewRow
                ' Tienda is filled only in migration mode; otherwise the column keeps its default.
                If migracion = True Then
                    nRow("Tienda") = "TIEND:" & tiendaSel
                End If
                nRow("Emp_Nom") = Emp_Nombre
                nRow("GLOBAL") = espacio
                nRow("FecDesde") = Desde
                nRow("FecHasta") = Hasta
                nRow("ImpuestoTotal") = reader("Ven_Imp")

                ' Impuesto carries a label built from the rate, so 21 gives "TIPO IMPUESTO: 21 %".
                nRow("Impuesto") = "TIPO IMPUESTO: " & reader("Ven_IVA") & " %"


                Dim dsdpimpuesto As Double = reader("Ven_Tot")
                ' With tax-included prices, Ven_Tot is gross and the net is gross / (1 +
                ' rate/100): 121 at 21 gives ImporteSIMP 100 and ImporteSREQ 21. Otherwise Ven_Tot
                ' is the net and Ven_Rec is added: 100 + 5.2 gives ImporteT 105.2. Option Strict
                ' Off lets this arithmetic on reader and row values bind at run time.
                If impuestoincluido = True Then
                    nRow("ImporteT") = dsdpimpuesto
                    nRow("ImporteSIMP") = dsdpimpuesto / (1 + (reader("Ven_IVA")) / 100)
                    nRow("ImporteSREQ") = nRow("ImporteT") - nRow("ImporteSIMP")
                Else
                    nRow("ImporteSIMP") = dsdpimpuesto
                    nRow("ImporteSREQ") = reader("Ven_Rec")
                    nRow("ImporteT") = nRow("ImporteSIMP") + nRow("ImporteSREQ")

                End If

                dt.Rows.Add(nRow)
            End If
        End While

        ' Second pass: non-annulled tickets in the range. Their rows are built exactly like the
        ' sales rows above.
        VLSQL = "SELECT * " &
                "FROM TICKS " &
                "WHERE TicFecha Between #" & Format(Desde, _dateFormat) & _
                "# And #" & Format(Hasta, _dateFormat) & "# " &
                "AND TicEst<>'ANU' "
        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(162143) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(162224) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If

        reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)

        While reader.Read
            If (reader("Ven_Est") = "ANU" And reader("Ven_Tip") = 2) Then
            Else
                Dim nRow As DataRow
                nRow = dt.NewRow
                If migracion = True Then
                    nRow("Tienda") = "TIEND:" & tiendaSel
                End If
                nRow("Emp_Nom") = Emp_Nombre
                nRow("GLOBAL") = espacio
                nRow("FecDesde") = Desde
                nRow("FecHasta") = Hasta
                nRow("ImpuestoTotal") = reader("Ven_Imp")

                nRow("Impuesto") = "TIPO IMPUESTO: " & reader("Ven_IVA") & " %"


                Dim dsdpimpuesto As Double = reader("Ven_Tot")
                If impuestoincluido = True Then
                    nRow("ImporteT") = dsdpimpuesto
                    nRow("ImporteSIMP") = dsdpimpuesto / (1 + (reader("Ven_IVA")) / 100)
                    nRow("ImporteSREQ") = nRow("ImporteT") - nRow("ImporteSIMP")
                Else
                    nRow("ImporteSIMP") = dsdpimpuesto
                    nRow("ImporteSREQ") = reader("Ven_Rec")
                    nRow("ImporteT") = nRow("ImporteSIMP") + nRow("ImporteSREQ")

                End If

                dt.Rows.Add(nRow)
            End If


        End While

        ' Third pass: annulled type-1 sales, added as negative rows so they offset their original
        ' amounts in the report.
        VLSQL = "SELECT Ven_IVA, Ven_Imp, Ven_Tot, Ven_Rec, Ven_Nfact, Fecha, Ven_Serie, Ven_Est, Ven_Tip, Ven_NFccnt FROM VENTAS " &
                "WHERE FECHA Between #" & Format(Desde, _dateFormat) & _
                "# And #" & Format(Hasta, _dateFormat) & "# " &
                "AND Ven_Est='ANU' " &
                "AND Ven_Tip= 1 "

        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(18254) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(43867) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If

        reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)

        While reader.Read
            If (reader("Ven_Est") = "ANU" And reader("Ven_Tip") = 2) Then
            Else
                Dim nRow As DataRow
                nRow = dt.NewRow
                If migracion = True Then
                    nRow("Tienda") = "TIEND:" & tiendaSel
                End If
                nRow("Emp_Nom") = Emp_Nombre
                nRow("GLOBAL") = espacio
                nRow("FecDesde") = Desde
                nRow("FecHasta") = Hasta
                nRow("ImpuestoTotal") = reader("Ven_Imp")

                nRow("Impuesto") = "TIPO IMPUESTO: " & reader("Ven_IVA") & " %"


                ' Negating Ven_Tot flips every derived column. For example, 121 at 21 gives
                ' ImporteT -121, ImporteSIMP -100 and ImporteSREQ -21. In the other branch Ven_Rec
                ' is negated too, so ImporteT stays the sum of two negatives.
                Dim dsdpimpuesto As Double = -reader("Ven_Tot")
                If impuestoincluido = True Then
                    nRow("ImporteT") = dsdpimpuesto
                    nRow("ImporteSIMP") = dsdpimpuesto / (1 + (reader("Ven_IVA")) / 100)
                    nRow("ImporteSREQ") = nRow("ImporteT") - nRow("ImporteSIMP")

                Else
                    nRow("ImporteSIMP") = dsdpimpuesto
                    nRow("ImporteSREQ") = -reader("Ven_Rec")
                    nRow("ImporteT") = nRow("ImporteSIMP") + nRow("ImporteSREQ")
                End If


                dt.Rows.Add(nRow)
            End If


        End While
        Dim TDevolCajas As Double = 0

        ' TDevolCajas comes from the helper with -1 for the period and store. It is subtracted in
        ' VTotalES and listed on its own line when positive.
        TDevolCajas = DbQueries.GetSumByDateRange(SalesDatabase, Desde, Hasta, -1, tiendaSel)

        ' With List_Completo, a fourth pass adds every sale except annulled type 2 again. The
        ' exclusion is also in the SQL, and this pass always uses the tax-included split
        ' regardless of impuestoincluido.
        If List_Completo = True Then


            VLSQL = "SELECT Tot_Lin_Dev, Tic_Lin_Uni, Tic_Lin_Imp,Tic_Lin_Dto,Tic_Lin_iva, Tic_Lin_Prc,Ven_IVA, Ven_Imp, Ven_Tot, Ven_Rec, Ven_Nfact, Fecha, Ven_Serie, Ven_Est, Ven_Tip,Ven_NFccnt,Ven_ticket " &
                "FROM VENTAS " &
                "WHERE FECHA Between #" & Format(Desde, _dateFormat) & _
                "# And #" & Format(Hasta, _dateFormat) & "# and NOT (Ven_Est = 'ANU' AND Ven_Tip=2) "


            If tiendaSel <> "" Then
                VLSQL = VLSQL & StringPool.DecodeString(14844) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(85178) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
            End If

            reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)

            While reader.Read

                If (reader("Ven_Est") = "ANU" And reader("Ven_Tip") = 2) Then
                Else


                    Dim nRow As DataRow

                    nRow = dt.NewRow
                    If migracion = True Then
                        nRow("Tienda") = "TIEND:" & tiendaSel
                    End If
                    nRow("Emp_Nom") = Emp_Nombre
                    nRow("GLOBAL") = espacio
                    nRow("FecDesde") = Desde
                    nRow("FecHasta") = Hasta
                    nRow("ImpuestoTotal") = reader("Ven_Imp")

                    nRow("Impuesto") = "TIPO IMPUESTO: " & reader("Ven_IVA") & " %"


                    Dim dsdpimpuesto As Double = reader("Ven_Tot")

                    nRow("ImporteT") = dsdpimpuesto
                    nRow("ImporteSIMP") = dsdpimpuesto / (1 + (reader("Ven_IVA")) / 100)
                    nRow("ImporteSREQ") = nRow("ImporteT") - nRow("ImporteSIMP")


                    dt.Rows.Add(nRow)
                End If
            End While
        End If
        ' A single Update inserts every row added above through the generated INSERT command;
        ' linfor receives the number of rows written.
        linfor = da.Update(dt)


        Dim VAcumCajasNeg As Double = 0.0
        Dim VAcumCajasPos As Double = 0.0

        Dim VAcumTickets As Double = 0.0
        Dim VAcumFacturas As Double = 0.0
        Dim VAcumNCreditoCaja As Double = 0.0

        ' VDesCajas is computed only for a one-day report. It sums non-annulled type-1 CAJADIA
        ' entries, and the store condition here is always applied, so an empty tiendaSel matches
        ' CadTienda = ''.
        Dim VDesCajas As Double = 0.0
        If Desde = Hasta Then
            VLSQL = "SELECT SUM(CadImporte) AS TOT_DESCAJAS " &
                        "FROM CAJADIA " &
                        "WHERE CadFecha Between #" & Format(Desde, _dateFormat) &
                        "# And #" & Format(Hasta, _dateFormat) & "# AND CadEstado<>'ANU' " &
                        "AND CadTipo=1 " &
                        " AND CadTienda = '" & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
            reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)

            If reader.Read = True Then
                ' SUM over no rows returns NULL, which is mapped to 0. IIf evaluates both
                ' branches, but the DBNull value is never the one assigned.
                VDesCajas = IIf(IsDBNull(reader("TOT_DESCAJAS")), 0, reader("TOT_DESCAJAS"))
            End If
        End If


        'Ahora Facturas Positivas.
        VLSQL = "SELECT SUM(ven_tot) AS IMPORTE1 " &
                        "FROM VENTAS " &
                        "WHERE Ven_Fecha Between #" & Format(Desde, _dateFormat) &
                        "# And #" & Format(Hasta, _dateFormat) & "# " &
                        "AND Ven_Est<>'ANU' " &
                        "AND Ven_Tip<=2 "
        ' The invoice total covers non-annulled sales with type up to 2, with the same optional
        ' store filter.
        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(40327) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(16924) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If


        reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)
        ' VAcumFacturas keeps 0 when the query returns no row or a NULL sum.
        If reader.Read = True Then
            VAcumFacturas = IIf(IsDBNull(reader("IMPORTE1")), 0, reader("IMPORTE1"))
        End If


        'Tickes 
        VLSQL = "SELECT SUM(ven_tot-iif(ven_rec is null,0,ven_rec)) AS IMPORTE2 " &
                        "FROM VENTAS " &
                    "WHERE Ven_Fecha Between #" & Format(Desde, _dateFormat) &
                    "# And #" & Format(Hasta, _dateFormat) & "# " &
                    "AND Ven_Est='VEN' " &
                    "AND Ven_Tip= 4"
        ' The ticket total sums Ven_Tot minus Ven_Rec for type-4 sales in state VEN, treating a
        ' missing Ven_Rec as 0 so the row still counts.
        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(94815) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If


        reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)
        If reader.Read = True Then
            VAcumTickets = IIf(IsDBNull(reader("IMPORTE2")), 0, reader("IMPORTE2"))
        End If


        ' VAcumCajasNeg uses a stored query string over the same date range, and its sum is read
        ' from the IMPORTE2 column.
        VLSQL = StringPool.DecodeString(72104) & Format(Desde, _dateFormat) &
                    "# And #" & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(72229) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If
        reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)
        If reader.Read = True Then
            VAcumCajasNeg = IIf(IsDBNull(reader("IMPORTE2")), 0, reader("IMPORTE2"))
        End If


        ' Like VDesCajas, VAcumCajasPos is fetched only when Desde equals Hasta and otherwise
        ' stays 0.
        If Desde = Hasta Then
            VLSQL = StringPool.DecodeString(71985) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                VLSQL = VLSQL & StringPool.DecodeString(69762) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
            End If
            reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)

            If reader.Read = True Then
                VAcumCajasPos = IIf(IsDBNull(reader("IMPORTE2")), 0, reader("IMPORTE2"))
            End If
        End If

        ' The credit-note total is read through a pooled column name and falls back to 0 on NULL.
        Dim VAcumNCredito As Double = 0.0
        VLSQL = StringPool.DecodeString(164479) & Format(Desde, _dateFormat) &
                       "# And #" & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(72229) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If
        reader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)
        If reader.Read = True Then
            VAcumNCredito = IIf(IsDBNull(reader(StringPool.DecodeString(164689))), 0, reader(StringPool.DecodeString(164689)))
        End If

        ' The heading line is inserted before any amount line.
        Dim linf As Integer = bdInformes.GrabacionBD("insert into CABVENCV (detalle) values ('DATOS GLOBALES PARA EL PERIODO')")
        Dim VTotalES As Double
        ' The balance combines the totals with fixed signs. For example, Facturas 500, CajasNeg
        ' 50, DesCajas 30, CajasPos 20, Devol 10 and NCredito 40 give -500 - 50 + 30 - 20 - 10 +
        ' 40 = -510. VAcumTickets is reported on its own line and does not enter this balance.
        VTotalES = -VAcumFacturas - VAcumCajasNeg + VDesCajas + VAcumNCreditoCaja - VAcumCajasPos - TDevolCajas + VAcumNCredito
        ' Each amount line is written only when its value is positive. The number is converted to
        ' text and "." is replaced with "," so the stored decimal separator is a comma.
        If VAcumNCredito > 0 Then
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(VAcumNCredito, ".", ",") & StringPool.DecodeString(164722))
        End If

        If TDevolCajas > 0 Then
            bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(TDevolCajas, ".", ",") & StringPool.DecodeString(63254))
        End If

        If VAcumNCreditoCaja > 0 Then
            bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(VAcumNCreditoCaja, ".", ",") & StringPool.DecodeString(63661))
        End If
        If VAcumFacturas > 0 Then
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(VAcumFacturas, ".", ",") & StringPool.DecodeString(63372))
        End If
        If VAcumCajasNeg > 0 Then
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(VAcumCajasNeg, ".", ",") & StringPool.DecodeString(63419))
        End If
        If VAcumTickets > 0 Then
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(VAcumTickets, ".", ",") & StringPool.DecodeString(63561))
        End If
        If VDesCajas > 0 Then
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(VDesCajas, ".", ",") & StringPool.DecodeString(63626))
        End If
        If VAcumCajasPos > 0 Then
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(VAcumCajasPos, ".", ",") & StringPool.DecodeString(63710))
        End If
        ' The balance line is always inserted, whether it is zero or negative.
        linf = bdInformes.GrabacionBD(StringPool.DecodeString(63755) & Replace(VTotalES, ".", ","))
        ' When idiomaTrad differs from the pooled reference value, translated label lines fetched
        ' or created through GetOrCreateValue are inserted.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(31808) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(164775)) & StringPool.DecodeString(1098))

            linf = bdInformes.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))

            bdInformes.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(164790)) & StringPool.DecodeString(1098))

            ' These two lines append Desde and Hasta in short date form, so their text follows the
            ' current culture.
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString() & StringPool.DecodeString(1098))
            linf = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString() & StringPool.DecodeString(1098))

            bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(164857)) & StringPool.DecodeString(1098))

        End If

    End Sub


End Class
