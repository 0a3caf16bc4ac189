' Builds an hourly sales listing for the period Desde to Hasta. It loads the report table through
' an OleDb adapter, then reads the invoice, credit-note, optional proforma and voucher credit-note
' sections from SalesDatabase, adding one row per record with the hour taken from its timestamp.
' It inserts the new rows through the adapter's Update and then queries summary totals (tickets,
' invoices, returns, and for a single day also tips and billed total). It combines those totals
' with the wallet sum into one net figure and passes each positive total, and the net figure, to
' bdInformes.GrabacionBD. The method depends on class state (tiendaSel, Desde, Hasta, migracion,
' List_Completo, FacturasPeruChile, idiomaTrad) being set before it is called.
Imports System.Data.OleDb
Imports Utilidades
Imports Resources

Partial Public Class Listados_Ventas

    Public Sub CrearListadoVentasXHoras()
        Dim Consulta As String
        Dim TotalDevoluciones As Double = 0
        Dim TotalTickets As Double = 0
        Dim TotalFacturas As Double = 0
        Dim TotalFacturado As Double = 0
        Dim TotalPropinas As Double = 0
        Dim Id_Sesion As Integer
        Id_Sesion = bdInformes.GrabacionBD(StringPool.DecodeString(121))
        ' Single quotes are doubled so the store value can sit inside a quoted SQL literal; for
        ' example O'Neil becomes O''Neil. Only the query strings use this escaped copy, while the
        ' rows below store tiendaSel as it stands.
        Dim tiendaFiltro As String = Replace(tiendaSel, "'", "''")

        Dim dtTablaHoras As New DataTable

        ' The adapter works on the reports connection, and the command builder derives its insert
        ' command from the adapter's select text.
        Dim daTablaHoras As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cmdTablaHoras As New OleDbCommandBuilder(daTablaHoras)

        ' GetInsertCommand(True) names the parameters after the columns. Fill must run before any
        ' NewRow call, because it gives dtTablaHoras the column schema the rows below need. Any
        ' rows it loads stay Unchanged, so Update never resends them.
        daTablaHoras.InsertCommand = cmdTablaHoras.GetInsertCommand(True)
        daTablaHoras.Fill(dtTablaHoras)


        ' One reader variable is reused for every query below, and each new query result replaces
        ' the previous reader.
        Dim TReaderHoras As DataTableReader
        'facturas
        Consulta = StringPool.DecodeString(195787) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        ' The store filter is appended only when a store is selected; an empty tiendaSel leaves
        ' every store in the result.
        If tiendaSel <> "" Then
            Consulta = Consulta & StringPool.DecodeString(18554) & tiendaFiltro & StringPool.DecodeString(1098)
        End If

        TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)

        ' Each record becomes one new row carrying the company name, espacio and the period
        ' bounds, so every row is self-describing in the report.
        While TReaderHoras.Read
            Dim fila As DataRow = dtTablaHoras.NewRow
            If migracion Then
                fila.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
            End If
            fila.Item(StringPool.DecodeString(40640)) = Emp_Nombre
            fila.Item(StringPool.DecodeString(40655)) = espacio
            fila.Item(StringPool.DecodeString(1944)) = Desde
            fila.Item(StringPool.DecodeString(1957)) = Hasta
            fila.Item(StringPool.DecodeString(5774)) = TReaderHoras(StringPool.DecodeString(7878))
            fila.Item(StringPool.DecodeString(1884)) = TReaderHoras(StringPool.DecodeString(7899))
            ' With FacturasPeruChile set, a suffix is appended to the document field of invoice
            ' rows; otherwise the field is copied unchanged.
            If FacturasPeruChile = True Then
                fila.Item(StringPool.DecodeString(1884)) = fila.Item(StringPool.DecodeString(1884)) & StringPool.DecodeString(196283)
            End If
            ' Hour() keeps only the hour of the timestamp, for example 14:35 gives 14, which is
            ' the grouping value for this listing. The next line keeps the full timestamp in its
            ' own field.
            fila.Item(StringPool.DecodeString(4456)) = Hour(TReaderHoras(StringPool.DecodeString(23030)))
            fila.Item(StringPool.DecodeString(186607)) = TReaderHoras(StringPool.DecodeString(23030))
            fila.Item(StringPool.DecodeString(1912)) = TReaderHoras(StringPool.DecodeString(7967))
            fila.Item(StringPool.DecodeString(4360)) = TReaderHoras(StringPool.DecodeString(37752))
            fila.Item(StringPool.DecodeString(4404)) = TReaderHoras(StringPool.DecodeString(24847))

            ' When the column read here equals 4, the amount copied two lines above is overwritten
            ' with 0. The other amount field is kept as read.
            If TReaderHoras(StringPool.DecodeString(8083)) = 4 Then
                fila.Item(StringPool.DecodeString(4360)) = 0
            End If

            ' Rows are only added in memory here (state Added); nothing reaches the reports
            ' database until the Update call after all sections are loaded.
            dtTablaHoras.Rows.Add(fila)

        End While


        '******abonos************
        Consulta = StringPool.DecodeString(196288) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            Consulta = Consulta & StringPool.DecodeString(18554) & tiendaFiltro & StringPool.DecodeString(1098)
        End If


        ' This section repeats the invoice section with a different query, so both kinds of
        ' document end up in the same table.
        TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)

        While TReaderHoras.Read
            Dim fila As DataRow = dtTablaHoras.NewRow
            If migracion Then
                fila.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
            End If
            fila.Item(StringPool.DecodeString(40640)) = Emp_Nombre
            fila.Item(StringPool.DecodeString(40655)) = espacio
            fila.Item(StringPool.DecodeString(1944)) = Desde
            fila.Item(StringPool.DecodeString(1957)) = Hasta
            fila.Item(StringPool.DecodeString(5774)) = TReaderHoras(StringPool.DecodeString(7878))
            fila.Item(StringPool.DecodeString(1884)) = TReaderHoras(StringPool.DecodeString(7899))

            ' Credit-note rows always receive a suffix on the document field, chosen by
            ' FacturasPeruChile. This keeps them distinguishable from invoice rows sharing the
            ' table.
            If FacturasPeruChile = True Then
                fila.Item(StringPool.DecodeString(1884)) = fila.Item(StringPool.DecodeString(1884)) & StringPool.DecodeString(196792)
            Else
                fila.Item(StringPool.DecodeString(1884)) = fila.Item(StringPool.DecodeString(1884)) & StringPool.DecodeString(196797)
            End If

            fila.Item(StringPool.DecodeString(4456)) = Hour(TReaderHoras(StringPool.DecodeString(23030)))

            fila.Item(StringPool.DecodeString(186607)) = TReaderHoras(StringPool.DecodeString(23030))
            fila.Item(StringPool.DecodeString(1912)) = TReaderHoras(StringPool.DecodeString(7967))
            fila.Item(StringPool.DecodeString(4360)) = TReaderHoras(StringPool.DecodeString(37752))
            fila.Item(StringPool.DecodeString(4404)) = TReaderHoras(StringPool.DecodeString(24847))

            If TReaderHoras(StringPool.DecodeString(8083)) = 4 Then
                fila.Item(StringPool.DecodeString(4360)) = 0
            End If
            dtTablaHoras.Rows.Add(fila)

        End While


        '********** Carga los PROFORMAS *******************
        If List_Completo = True Then
            ' Proformas are loaded only when List_Completo is True. Their rows get no suffix and
            ' no special handling apart from the same zeroing rule.
            Consulta = StringPool.DecodeString(196802) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
            If tiendaSel <> "" Then
                Consulta = Consulta & StringPool.DecodeString(18554) & tiendaFiltro & StringPool.DecodeString(1098)
            End If


            TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)

            While TReaderHoras.Read
                Dim fila As DataRow = dtTablaHoras.NewRow
                If migracion Then
                    fila.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
                End If
                fila.Item(StringPool.DecodeString(40640)) = Emp_Nombre
                fila.Item(StringPool.DecodeString(40655)) = espacio
                fila.Item(StringPool.DecodeString(1944)) = Desde
                fila.Item(StringPool.DecodeString(1957)) = Hasta
                fila.Item(StringPool.DecodeString(5774)) = TReaderHoras(StringPool.DecodeString(7878))
                fila.Item(StringPool.DecodeString(1884)) = TReaderHoras(StringPool.DecodeString(7899))
                fila.Item(StringPool.DecodeString(4456)) = Hour(TReaderHoras(StringPool.DecodeString(23030)))
                fila.Item(StringPool.DecodeString(186607)) = TReaderHoras(StringPool.DecodeString(23030))
                fila.Item(StringPool.DecodeString(1912)) = TReaderHoras(StringPool.DecodeString(7967))
                fila.Item(StringPool.DecodeString(4360)) = TReaderHoras(StringPool.DecodeString(37752))
                fila.Item(StringPool.DecodeString(4404)) = TReaderHoras(StringPool.DecodeString(24847))

                If TReaderHoras(StringPool.DecodeString(8083)) = 4 Then
                    fila.Item(StringPool.DecodeString(4360)) = 0
                End If
                dtTablaHoras.Rows.Add(fila)

            End While

        End If

        '************  hoy carga los vales abonos ****************

        Consulta = StringPool.DecodeString(197530) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        ' An extra condition fragment is appended before the optional store filter, so the filter
        ' fragment always comes last in the query.
        Consulta = Consulta + StringPool.DecodeString(172754)

        If tiendaSel <> "" Then
            Consulta = Consulta & StringPool.DecodeString(18554) & tiendaFiltro & StringPool.DecodeString(1098)
        End If

        TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)

        While TReaderHoras.Read
            Dim fila As DataRow = dtTablaHoras.NewRow
            If migracion Then
                fila.Item(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
            End If
            fila.Item(StringPool.DecodeString(40640)) = Emp_Nombre
            fila.Item(StringPool.DecodeString(40655)) = espacio
            fila.Item(StringPool.DecodeString(1944)) = Desde
            fila.Item(StringPool.DecodeString(1957)) = Hasta
            fila.Item(StringPool.DecodeString(5774)) = TReaderHoras(StringPool.DecodeString(7878))
            ' Voucher rows always get a fixed suffix on the document field, whatever the
            ' FacturasPeruChile setting.
            fila.Item(StringPool.DecodeString(1884)) = TReaderHoras(StringPool.DecodeString(7899)) & StringPool.DecodeString(198018)
            fila.Item(StringPool.DecodeString(4456)) = Hour(TReaderHoras(StringPool.DecodeString(23030)))
            fila.Item(StringPool.DecodeString(186607)) = TReaderHoras(StringPool.DecodeString(23030))
            fila.Item(StringPool.DecodeString(1912)) = TReaderHoras(StringPool.DecodeString(7967))
            ' Both amounts are negated so these rows subtract when totals are summed by hour; for
            ' example 25.00 is stored as -25.00.
            fila.Item(StringPool.DecodeString(4360)) = -TReaderHoras(StringPool.DecodeString(37752))
            fila.Item(StringPool.DecodeString(4404)) = -TReaderHoras(StringPool.DecodeString(24847))

            ' This zeroing runs after the negation, so a matching row ends with 0 rather than a
            ' negative amount.
            If TReaderHoras(StringPool.DecodeString(8083)) = 4 Then
                fila.Item(StringPool.DecodeString(4360)) = 0
            End If

            dtTablaHoras.Rows.Add(fila)
        End While

        'total tickets
        Consulta = StringPool.DecodeString(61315) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(61709)
        If tiendaSel <> "" Then
            ' This store filter embeds tiendaFiltro twice, each time after a different fragment,
            ' unlike the single insertion used by the other queries.
            Consulta = Consulta & StringPool.DecodeString(40327) & tiendaFiltro & StringPool.DecodeString(16924) & tiendaFiltro & StringPool.DecodeString(1098)
        End If
        TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)
        If TReaderHoras.Read Then
            ' A missing row leaves TotalTickets at 0, and a DBNull sum is also turned into 0.
            TotalTickets = IIf(IsDBNull(TReaderHoras(StringPool.DecodeString(61776))) = True, 0, TReaderHoras(StringPool.DecodeString(61776)))
        End If
        'facturas
        Consulta = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)
        If tiendaSel <> "" Then
            Consulta = Consulta & StringPool.DecodeString(94815) & tiendaFiltro & StringPool.DecodeString(1098)
        End If
        TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)
        If TReaderHoras.Read Then
            ' Same pattern as the ticket total: no row or a DBNull result leaves TotalFacturas at
            ' 0.
            TotalFacturas = IIf(IsDBNull(TReaderHoras(StringPool.DecodeString(62499))) = True, 0, TReaderHoras(StringPool.DecodeString(62499)))
        End If
        'total devoluciones
        Consulta = StringPool.DecodeString(72104) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tiendaSel <> "" Then
            Consulta = Consulta & StringPool.DecodeString(72229) & tiendaFiltro & StringPool.DecodeString(1098)
        End If
        TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)
        If TReaderHoras.Read Then
            ' Same pattern again, so TotalDevoluciones is 0 when the query returns nothing.
            TotalDevoluciones = IIf(IsDBNull(TReaderHoras(StringPool.DecodeString(62499))) = True, 0, TReaderHoras(StringPool.DecodeString(62499)))
        End If

        ' Tips and the billed total are queried only when Desde equals Hasta. For a wider period
        ' both stay 0 and contribute nothing to TotalX.
        If Desde = Hasta Then
            Consulta = StringPool.DecodeString(62699) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                Consulta = Consulta & StringPool.DecodeString(62826) & tiendaFiltro & StringPool.DecodeString(1098)
            End If
            TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)
            If TReaderHoras.Read Then
                TotalPropinas = IIf(IsDBNull(TReaderHoras(StringPool.DecodeString(62499))) = True, 0, TReaderHoras(StringPool.DecodeString(62499)))
            End If

            Consulta = StringPool.DecodeString(198035) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)
            If tiendaSel <> "" Then
                Consulta = Consulta & StringPool.DecodeString(5648) & tiendaFiltro & StringPool.DecodeString(1098)
            End If
            TReaderHoras = SalesDatabase.ConsultaBD_DataTableReader(Consulta)
            If TReaderHoras.Read Then
                ' This value is assigned directly from the reader, without the DBNull check
                ' applied to the other totals.
                TotalFacturado = TReaderHoras(StringPool.DecodeString(5958))
            End If
        End If

        ' Update runs the generated insert command once for each row added in the four sections
        ' above, and numRepre receives the count of rows written.
        Dim numRepre As Integer = daTablaHoras.Update(dtTablaHoras)


        'actualiza las entradas de monedero para el listado de ventas 
        Dim total_monedero As Double = 0
        ' The wallet sum is taken over the same period and store selection as the other totals,
        ' with -1 passed as the fourth argument.
        total_monedero = DbQueries.GetSumByDateRange(SalesDatabase, Desde, Hasta, -1, tiendaSel)

        Dim repCredito As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(198120))


        Dim TotalX As Double = 0
        ' Worked example: tickets 100, returns 10, invoices 50, billed 200, tips 5 and wallet 20
        ' give -100 - 10 + 50 + 200 - 5 - 20 = 115.
        TotalX = -TotalTickets - TotalDevoluciones + TotalFacturas + TotalFacturado - TotalPropinas - total_monedero

        ' Each total is passed to GrabacionBD only when it is positive, so zero or negative totals
        ' produce no entry. Before embedding a number, its string form has one decoded fragment
        ' replaced by another.
        If TotalTickets > 0 Then
            Dim repTicket1 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(TotalTickets, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63372))
        End If
        If total_monedero > 0 Then
            Dim MonederoN As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(total_monedero, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63254))
        End If
        If TotalDevoluciones > 0 Then
            Dim repTicket1 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(TotalDevoluciones, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63419))
        End If

        If TotalFacturas > 0 Then
            Dim repFacturas2 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(TotalFacturas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63561))
        End If
        If TotalFacturado > 0 Then
            Dim repFacturas2 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(TotalFacturado, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63626))
        End If
        If TotalPropinas > 0 Then
            Dim repDevoluc3 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(TotalPropinas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(198171))
        End If

        ' The net figure is written unconditionally, even when it is zero or negative.
        Dim repTotal As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(63755) & Replace(TotalX, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' The label block below runs only when idiomaTrad differs from the decoded value. Each
        ' statement embeds a value obtained through DbQueries.GetOrCreateValue from SalesDatabase.
        If idiomaTrad <> StringPool.DecodeString(31787) Then

            Dim repdetalled As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(31808) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            Dim repdetalleT As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(198216)) & StringPool.DecodeString(1098))
            Dim repToal As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(173852)) & StringPool.DecodeString(1098))

            Dim repdetalleF As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(198231)) & StringPool.DecodeString(1098))
            Dim repTotalFacturado As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(198252)) & StringPool.DecodeString(1098))
            Dim repTotalX4 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            Dim repdVentas As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(198261)) & StringPool.DecodeString(1098))
            Dim repdVentas11 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            Dim repdTotalVenta As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))

            ' Both date labels use ToShortDateString, which follows the current culture, while the
            ' queries above format the dates with _dateFormat.
            Dim repdVentasF As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString & StringPool.DecodeString(1098))
            Dim repdVentasF1 As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString & StringPool.DecodeString(1098))

            Dim repTotalVentasF As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(198286)) & StringPool.DecodeString(1098))

        End If

    End Sub

End Class
