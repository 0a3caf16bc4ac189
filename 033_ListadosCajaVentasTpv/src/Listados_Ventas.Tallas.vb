' Builds a sales listing in a report database from up to four queries against SalesDatabase. All
' four share the Desde–Hasta date range and optional employee, supplier and store filters held in
' class members. Their rows are appended to one DataTable, which an OleDb adapter on
' conexionInformes then inserts. The first two queries map each line to an article code,
' description, quantity and amount; the third runs only when List_Completo is set, and the fourth
' always runs and stores its figures negated. After the insert, when idiomaTrad is not "ESP",
' label values from DbQueries.GetOrCreateValue are also written to the report database.
Imports Utilidades.Globales
Imports Utilidades
Imports Resources
Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Reads Desde, Hasta, codEmpleado, codProveedor, tiendaSel, List_Completo, impuestoincluido,
    ''' migracion, FacturasPeruChile and idiomaTrad from the class, so they must be set before the
    ''' call. Its only output is the rows and statements it writes to the report database.
    ''' </summary>
    Public Sub CrearListadoProductosVendidosTallas()
        Dim Sql As String = ""
        ' One reader variable serves all four queries; each reassignment replaces the previous
        ' query's results.
        Dim tablaTallasReader As DataTableReader
        Dim nombreEmpleadoListado As String = ""
        ' An employee code of -1 means no employee filter, so the listing header gets a fixed pool
        ' string instead of an employee name; codProveedor uses the same -1 convention below.
        If codEmpleado = -1 Then
            nombreEmpleadoListado = StringPool.DecodeString(198359)
        Else
            nombreEmpleadoListado = nombreEmpleado
        End If
        ' Single quotes are doubled so the store value can sit inside the quoted SQL literals
        ' built below; each store filter ends by appending the closing "'" itself.
        Dim tiendaSelSql As String = Replace(tiendaSel, "'", "''")
        Dim indice As Integer
        ' Runs a statement on the report database before its table is loaded; the returned value
        ' is kept in indice.
        indice = bdInformes.GrabacionBD(StringPool.DecodeString(121))
        Dim datasetFacturas As New Data.DataTable
        ' Fill loads the table's schema and existing rows, so NewRow below yields rows with the
        ' right columns. Rows loaded this way stay Unchanged, and the final Update therefore
        ' inserts only the rows this method adds.
        Dim dataAdapterFacturas As New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim objComBuilderFacturas As New OleDb.OleDbCommandBuilder(dataAdapterFacturas)
        ' The generated insert command (parameters named after columns) is what Update uses for
        ' every row added below.
        dataAdapterFacturas.InsertCommand = objComBuilderFacturas.GetInsertCommand(True)
        ' rellenar 
        dataAdapterFacturas.Fill(datasetFacturas)
        ' Both dates are formatted with _dateFormat and placed between fixed pool fragments. The
        ' optional filters are appended next, and the closing fragment is added last, so any new
        ' filter must go before that final append.
        Sql = StringPool.DecodeString(203502) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(199482)
        If codEmpleado <> -1 Then Sql = Sql & StringPool.DecodeString(199565) & codEmpleado
        If codProveedor <> -1 Then Sql = Sql & " AND L.LIN_PR_PROV =" & codProveedor
        If tiendaSel <> "" Then Sql = Sql & StringPool.DecodeString(83957) & tiendaSelSql & StringPool.DecodeString(199636) & tiendaSelSql & StringPool.DecodeString(98656) & tiendaSelSql & StringPool.DecodeString(98717) & tiendaSelSql & "'"

        Sql = Sql & StringPool.DecodeString(199711)
        tablaTallasReader = SalesDatabase.ConsultaBD_DataTableReader(Sql)

        ' Each result row becomes one new DataRow; Rows.Add marks it as Added so that Update
        ' inserts it.
        While tablaTallasReader.Read
            Dim newRow = datasetFacturas.NewRow()
            Dim nombreProducto As String
            Dim cod1 As Long
            ' Descriptions are cut to at most 50 characters, so a 60-character name keeps only its
            ' first 50.
            nombreProducto = Microsoft.VisualBasic.Left(tablaTallasReader(StringPool.DecodeString(11984)), 50)
            cod1 = tablaTallasReader("lin_pr_codigo")
            ' These defaults of -1, -1 and "1" stay for rows that have no usable ven_va_codigo.
            newRow("Codigo") = -1
            newRow("CodigoPadre") = -1
            newRow("Nivel") = "1"
            ' The article code is replaced by ven_va_codigo only when that value is not null and
            ' differs from a pool string. The value must convert to a Long, or the assignment
            ' throws. The hierarchy fields change only if VA_PR_CODIGO and ORDEN are both non-null
            ' as well.
            If Not IsDBNull(tablaTallasReader("ven_va_codigo")) Then
                If tablaTallasReader("ven_va_codigo") <> StringPool.DecodeString(15317) Then
                    cod1 = tablaTallasReader("ven_va_codigo")
                    If Not IsDBNull(tablaTallasReader("VA_PR_CODIGO")) And Not IsDBNull(tablaTallasReader("ORDEN")) Then
                        newRow("Codigo") = tablaTallasReader("VA_PR_CODIGO")
                        newRow("CodigoPadre") = tablaTallasReader("ORDEN")
                        newRow("Nivel") = DbQueries.GetConcatenatedLookup(SalesDatabase, tablaTallasReader("VA_PR_CODIGO"), tablaTallasReader("ORDEN"))
                    End If
                End If
            End If
            newRow(StringPool.DecodeString(40640)) = Emp_Nombre
            newRow(StringPool.DecodeString(40655)) = espacio
            ' The store column is filled only when migracion is set, using the raw store value, so
            ' tiendaSel "03" becomes "Tienda03".
            If migracion Then newRow(StringPool.DecodeString(92887)) = "Tienda" & tiendaSel
            newRow(StringPool.DecodeString(1944)) = Desde
            newRow(StringPool.DecodeString(1957)) = Hasta
            newRow(StringPool.DecodeString(5830)) = nombreEmpleadoListado
            newRow("cod_articulo") = cod1
            newRow("Descripcion") = nombreProducto
            newRow(StringPool.DecodeString(84199)) = tablaTallasReader("ventas")

            ' Without included tax the amount is the sum of two reader columns, for example 100 +
            ' 21 = 121; with tax included only the first column is used.
            If impuestoincluido = False Then
                newRow(StringPool.DecodeString(4404)) = (tablaTallasReader(StringPool.DecodeString(8138)) + tablaTallasReader(StringPool.DecodeString(8151)))
            Else
                newRow(StringPool.DecodeString(4404)) = tablaTallasReader(StringPool.DecodeString(8138))
            End If
            ' Rows whose column equals 4 have quantity and amount reset to 0. This has to follow
            ' the assignments above, or they would overwrite the zeros.
            If tablaTallasReader(StringPool.DecodeString(8083)) = 4 Then
                newRow(StringPool.DecodeString(84199)) = 0
                newRow(StringPool.DecodeString(4404)) = 0
            End If


            newRow(StringPool.DecodeString(4360)) = tablaTallasReader(StringPool.DecodeString(15158))
            newRow(StringPool.DecodeString(5802)) = tablaTallasReader("lin_pr_referencia")
            newRow(StringPool.DecodeString(5881)) = "Tallas_Vendidas"
            ' When FacturasPeruChile is set, this overrides the report name assigned just above.
            If FacturasPeruChile Then newRow(StringPool.DecodeString(5881)) = "Tallas_VendidaIMPUESTO"
            datasetFacturas.Rows.Add(newRow)
        End While

        ' Second query, using the same filters and the same row mapping as the first; its rows go
        ' into the same table.
        Sql = StringPool.DecodeString(204855) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(201026)
        If codEmpleado <> -1 Then Sql = Sql & StringPool.DecodeString(201113) & codEmpleado
        If codProveedor <> -1 Then Sql = Sql & " AND L.LIN_PR_PROV =" & codProveedor
        If tiendaSel <> "" Then Sql = Sql & StringPool.DecodeString(151784) & tiendaSelSql & StringPool.DecodeString(201188) & tiendaSelSql & StringPool.DecodeString(98656) & tiendaSelSql & StringPool.DecodeString(98717) & tiendaSelSql & "'"

        Sql = Sql & StringPool.DecodeString(201267)
        tablaTallasReader = SalesDatabase.ConsultaBD_DataTableReader(Sql)

        While tablaTallasReader.Read
            Dim newRow = datasetFacturas.NewRow()
            Dim nombreProducto As String
            Dim cod1 As Long
            nombreProducto = Microsoft.VisualBasic.Left(tablaTallasReader(StringPool.DecodeString(11984)), 50)
            cod1 = tablaTallasReader("lin_pr_codigo")
            newRow("Codigo") = -1
            newRow("CodigoPadre") = -1
            newRow("Nivel") = "1"
            If Not IsDBNull(tablaTallasReader("ven_va_codigo")) Then
                If tablaTallasReader("ven_va_codigo") <> StringPool.DecodeString(15317) Then
                    cod1 = tablaTallasReader("ven_va_codigo")
                    If Not IsDBNull(tablaTallasReader("VA_PR_CODIGO")) And Not IsDBNull(tablaTallasReader("ORDEN")) Then
                        newRow("Codigo") = tablaTallasReader("VA_PR_CODIGO")
                        newRow("CodigoPadre") = tablaTallasReader("ORDEN")
                        newRow("Nivel") = DbQueries.GetConcatenatedLookup(SalesDatabase, tablaTallasReader("VA_PR_CODIGO"), tablaTallasReader("ORDEN"))
                    End If
                End If
            End If
            newRow(StringPool.DecodeString(40640)) = Emp_Nombre
            newRow(StringPool.DecodeString(40655)) = espacio
            If migracion Then newRow(StringPool.DecodeString(92887)) = "Tienda" & tiendaSel
            newRow(StringPool.DecodeString(1944)) = Desde
            newRow(StringPool.DecodeString(1957)) = Hasta
            newRow(StringPool.DecodeString(5830)) = nombreEmpleadoListado
            newRow("cod_articulo") = cod1
            newRow("Descripcion") = nombreProducto
            newRow(StringPool.DecodeString(84199)) = tablaTallasReader("ventas")

            If impuestoincluido = False Then
                newRow(StringPool.DecodeString(4404)) = (tablaTallasReader(StringPool.DecodeString(8138)) + tablaTallasReader(StringPool.DecodeString(8151)))
            Else
                newRow(StringPool.DecodeString(4404)) = tablaTallasReader(StringPool.DecodeString(8138))
            End If
            If tablaTallasReader(StringPool.DecodeString(8083)) = 4 Then
                newRow(StringPool.DecodeString(84199)) = 0
                newRow(StringPool.DecodeString(4404)) = 0
            End If


            newRow(StringPool.DecodeString(4360)) = tablaTallasReader(StringPool.DecodeString(15158))
            newRow(StringPool.DecodeString(5802)) = tablaTallasReader("lin_pr_referencia")
            newRow(StringPool.DecodeString(5881)) = "Tallas_Vendidas"
            ' The report name for this query's rows is chosen by FacturasPeruChile:
            ' "TallasVendidas_conIMP" when set, otherwise "TallasVendidas_sinIMP".
            newRow(StringPool.DecodeString(5881)) = IIf(FacturasPeruChile, "TallasVendidas_conIMP", "TallasVendidas_sinIMP")
            datasetFacturas.Rows.Add(newRow)
        End While

        ' Extra rows come only for the complete listing. They never set Codigo, CodigoPadre or
        ' Nivel, and the amount always takes the first amount column, whatever impuestoincluido
        ' says.
        If List_Completo Then
            ' Here the store filter is appended before the employee filter, but all filters still
            ' come before the closing fragment on the last Sql append.
            Sql = StringPool.DecodeString(201336) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(202660)
            If tiendaSel <> "" Then Sql = Sql & StringPool.DecodeString(202952) & tiendaSelSql & StringPool.DecodeString(203047) & tiendaSelSql & StringPool.DecodeString(98656) & tiendaSelSql & StringPool.DecodeString(98717) & tiendaSelSql & "'"
            If codEmpleado <> -1 Then Sql = Sql & StringPool.DecodeString(203146) & codEmpleado
            If codProveedor <> -1 Then Sql = Sql & " AND L.LIN_PR_PROV =" & codProveedor
            Sql = Sql & StringPool.DecodeString(203241)
            tablaTallasReader = SalesDatabase.ConsultaBD_DataTableReader(Sql)

            While tablaTallasReader.Read
                Dim newRow = datasetFacturas.NewRow()
                newRow(StringPool.DecodeString(40640)) = Emp_Nombre
                newRow(StringPool.DecodeString(40655)) = espacio
                If migracion Then newRow(StringPool.DecodeString(92887)) = "Tienda" & tiendaSel
                newRow(StringPool.DecodeString(1944)) = Desde
                newRow(StringPool.DecodeString(1957)) = Hasta
                newRow(StringPool.DecodeString(5830)) = nombreEmpleadoListado
                newRow("cod_articulo") = tablaTallasReader("lin_pr_codigo")
                newRow("Descripcion") = Microsoft.VisualBasic.Left(tablaTallasReader(StringPool.DecodeString(11984)), 50)
                newRow(StringPool.DecodeString(84199)) = tablaTallasReader("ventas")
                newRow(StringPool.DecodeString(4404)) = tablaTallasReader(StringPool.DecodeString(8138))
                If tablaTallasReader(StringPool.DecodeString(8083)) = 4 Then
                    newRow(StringPool.DecodeString(84199)) = 0
                    newRow(StringPool.DecodeString(4404)) = 0
                End If


                newRow(StringPool.DecodeString(4360)) = tablaTallasReader(StringPool.DecodeString(15158))
                newRow(StringPool.DecodeString(5802)) = tablaTallasReader("lin_pr_referencia")
                newRow(StringPool.DecodeString(5881)) = "Tallas_Vendidas"
                datasetFacturas.Rows.Add(newRow)
            End While
        End If

        ' This query always runs, and its rows are stored with quantity, amount and one further
        ' figure negated, so they subtract from the positive rows in totals; 3 units become -3.
        Sql = StringPool.DecodeString(206235) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(207217)
        If tiendaSel <> "" Then Sql = Sql & StringPool.DecodeString(207296) & tiendaSelSql & StringPool.DecodeString(207363) & tiendaSelSql & StringPool.DecodeString(98656) & tiendaSelSql & StringPool.DecodeString(98717) & tiendaSelSql & "'"
        If codEmpleado <> -1 Then Sql = Sql & StringPool.DecodeString(207434) & codEmpleado
        If codProveedor <> -1 Then Sql = Sql & " AND L.LIN_PR_PROV =" & codProveedor
        Sql = Sql & StringPool.DecodeString(207501)
        tablaTallasReader = SalesDatabase.ConsultaBD_DataTableReader(Sql)

        While tablaTallasReader.Read
            Dim newRow = datasetFacturas.NewRow()
            newRow(StringPool.DecodeString(40640)) = Emp_Nombre
            newRow(StringPool.DecodeString(40655)) = espacio
            If migracion Then newRow(StringPool.DecodeString(92887)) = "Tienda" & tiendaSel
            newRow(StringPool.DecodeString(1944)) = Desde
            newRow(StringPool.DecodeString(1957)) = Hasta
            newRow(StringPool.DecodeString(5830)) = nombreEmpleadoListado
            newRow("cod_articulo") = tablaTallasReader("lin_pr_codigo")
            ' The description is prefixed with a pool string before the 50-character cut of the
            ' product name.
            newRow("Descripcion") = StringPool.DecodeString(207562) & Microsoft.VisualBasic.Left(tablaTallasReader(StringPool.DecodeString(11984)), 50)
            newRow(StringPool.DecodeString(84199)) = -tablaTallasReader("ventas")
            newRow(StringPool.DecodeString(4404)) = -tablaTallasReader(StringPool.DecodeString(8138))
            newRow(StringPool.DecodeString(4360)) = -tablaTallasReader(StringPool.DecodeString(15158))
            newRow(StringPool.DecodeString(5802)) = tablaTallasReader("lin_pr_referencia")
            newRow(StringPool.DecodeString(5881)) = StringPool.DecodeString(207587)
            ' Here the check is for -1 rather than 4, and only the amount is zeroed, leaving the
            ' negated quantity in place.
            If tablaTallasReader(StringPool.DecodeString(8083)) = -1 Then newRow(StringPool.DecodeString(4404)) = 0
            datasetFacturas.Rows.Add(newRow)
        End While

        ' Update sends every Added row through the generated insert command, one statement per
        ' row, and returns how many rows were saved.
        Dim salvados As Integer = dataAdapterFacturas.Update(datasetFacturas)
        ' For any language other than "ESP", each statement joins a pool fragment with the value
        ' DbQueries.GetOrCreateValue returns for a key, placed inside a closing quote. These
        ' statements run only after the rows have been inserted.
        If idiomaTrad <> "ESP" Then
            Dim vReturn As Integer
            bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203330)) & "'")
            vReturn = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203343)) & "'")
            vReturn = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203382)) & "'")
            vReturn = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203401)) & "'")
            bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & "'")
            bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203424)) & "'")
            vReturn = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & "'")
            vReturn = bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & "'")
            vReturn = bdInformes.GrabacionBD(StringPool.DecodeString(207612) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(207671)) & "'")
            ' The two date-range labels append the start and end dates formatted with
            ' ToShortDateString, which follows the current culture rather than _dateFormat.
            bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString() & "'")
            bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString() & "'")
            vReturn = bdInformes.GrabacionBD(StringPool.DecodeString(126693) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(203441)) & "'")
        End If


    End Sub

End Class
