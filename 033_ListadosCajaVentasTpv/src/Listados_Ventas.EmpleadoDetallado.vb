' Builds a detailed listing of one employee's activity by appending rows to a report table and
' saving them through an OleDb adapter. The single method first fills a DataTable from the report
' connection, so the table carries the target schema and an insert command. It then runs a series
' of queries through SalesDatabase, each filtered by date range and employee and, for most
' queries, optionally by store, and turns each result row into a new DataRow. Some blocks copy
' amounts as read and others store them negated, and one block runs only when the complete listing
' is requested. Rows accumulate in the one table in query order, and a final adapter Update writes
' the added rows.
Imports System.Data.OleDb
Imports Utilidades.Cadenas
Imports Utilidades
Imports System.Drawing.Printing
Imports Resources

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' desde and hasta bound the date range of every query, and List_Completo enables the fifth
    ''' block. tiendaSel, when not empty, narrows most queries to a store. codEmpleado is appended
    ''' unquoted as a number to each query. nombreEmpleado is written into every generated row as
    ''' passed, not looked up from the database.
    ''' </summary>
    Public Sub CrearListadoVentasxEmpleadoIndividualDetallado(ByVal desde As DateTime, ByVal hasta As DateTime, ByVal List_Completo As Boolean,
                                                    ByVal tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String)

        Dim sql As String = ""
        Dim reader As DataTableReader
        Dim TablaOrigen As New DataTable()
        ' The adapter's select text and conexionInformes define the target table. The command
        ' builder derives the insert command from that select, so changing the select changes
        ' which columns Update writes.
        Dim Adaptador As New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim Builder As New OleDb.OleDbCommandBuilder(Adaptador)
        Dim filasafectadas As Integer
        ' Passing True makes the generated insert use column names as its parameter names. The
        ' insert command is assigned before any rows are added, so Update at the end has it ready.
        Adaptador.InsertCommand = Builder.GetInsertCommand(True)
        ' Fill loads the table's schema and current rows. Those loaded rows are left Unchanged, so
        ' only rows added later in this method count as inserts for Update.
        filasafectadas = Adaptador.Fill(TablaOrigen)

        ' Doubling single quotes keeps a store value that contains an apostrophe inside its quoted
        ' SQL literal. The escaped value is reused by every later query, and an empty value stays
        ' empty, so the store checks below still skip the filter.
        tiendaSel = Replace(tiendaSel, "'", "''")

        ' Every query has the same shape: pooled SQL text, the start date, a separator, the end
        ' date, more text, then the employee code. Both dates pass through _dateFormat, so all
        ' queries format them the same way.
        sql = StringPool.DecodeString(185174) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(186390) & CStr(codEmpleado)

        ' The store value is concatenated three times between pooled fragments. With no store, the
        ' statement only gets its closing suffix.
        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(186467) & tiendaSel & StringPool.DecodeString(40404) & tiendaSel &
                StringPool.DecodeString(186544) & tiendaSel & StringPool.DecodeString(1098)
        End If
        sql = sql & StringPool.DecodeString(7778)

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)

        ' Each result row becomes one new table row. The description starts as the read value and
        ' may be replaced below.
        While reader.Read
            Dim Fila As DataRow = TablaOrigen.NewRow()
            Fila(StringPool.DecodeString(1912)) = nombreEmpleado
            Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(7878))
            Fila(StringPool.DecodeString(1754)) = reader(StringPool.DecodeString(11984))

            ' The two checks test the same column against two different values. When one matches,
            ' it rewrites the description with its own prefix; a row matching neither keeps the
            ' plain value.
            If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(29092) & reader(StringPool.DecodeString(11984))
            End If
            If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(29061) & reader(StringPool.DecodeString(11984))
            End If

            Fila(StringPool.DecodeString(5802)) = reader(StringPool.DecodeString(1767))
            Fila(StringPool.DecodeString(186607)) = reader(StringPool.DecodeString(23030))

            ' When this column equals 4, no amount columns are set, so the added row keeps the
            ' table's defaults for them.
            If reader(StringPool.DecodeString(8083)) <> 4 Then
                ' impuestoincluido decides how the three amount columns relate. When true, the
                ' read amount already contains the two added reader values: amount 121 with 21 and
                ' 0 gives 100, 21 and 121. When false, it excludes them: amount 100 with 21 and 0
                ' also gives 100, 21 and 121. In both branches the third column equals the first
                ' plus the second.
                If impuestoincluido Then
                    Fila(StringPool.DecodeString(5894)) = reader(StringPool.DecodeString(8138)) - (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                    Fila(StringPool.DecodeString(4404)) = reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168))
                    Fila(StringPool.DecodeString(4360)) = reader(StringPool.DecodeString(8138))
                Else
                    Fila(StringPool.DecodeString(5894)) = reader(StringPool.DecodeString(8138))
                    Fila(StringPool.DecodeString(4404)) = reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168))
                    Fila(StringPool.DecodeString(4360)) = reader(StringPool.DecodeString(8138)) + (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                End If
            End If

            ' Added rows stay in the Added state until Update at the end inserts them.
            TablaOrigen.Rows.Add(Fila)
        End While

        ' The second query uses the same date and employee filters, but the store value appears
        ' only once.
        sql = StringPool.DecodeString(186620) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(186906) & CStr(codEmpleado)

        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40483)
        End If
        sql = sql & StringPool.DecodeString(187086)

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)
        While reader.Read
            ' Rows whose read amount is DBNull are skipped entirely rather than written with empty
            ' amounts.
            If Not IsDBNull(reader(StringPool.DecodeString(37752))) Then
                Dim Fila As DataRow = TablaOrigen.NewRow()
                Fila(StringPool.DecodeString(1912)) = nombreEmpleado
                Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(7878))
                ' These rows carry a fixed description and a zero middle column, with the amount
                ' negated: a read value of 15 is stored as -15, 0 and -15.
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(180487)
                Fila(StringPool.DecodeString(5894)) = -(reader(StringPool.DecodeString(37752)))
                Fila(StringPool.DecodeString(4404)) = 0
                Fila(StringPool.DecodeString(4360)) = -(reader(StringPool.DecodeString(37752)))

                TablaOrigen.Rows.Add(Fila)
            End If
        End While

        ' The third query uses different pooled fragments but maps its rows exactly as the first
        ' block does, including the check against 4 and the impuestoincluido split.
        sql = StringPool.DecodeString(187139) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(188419) & CStr(codEmpleado)

        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(162143) & tiendaSel & StringPool.DecodeString(162224) & tiendaSel &
                StringPool.DecodeString(186544) & tiendaSel & StringPool.DecodeString(1098)
        End If
        sql = sql & StringPool.DecodeString(130267)

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)

        While reader.Read
            Dim Fila As DataRow = TablaOrigen.NewRow()
            Fila(StringPool.DecodeString(1912)) = nombreEmpleado
            Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(7878))
            Fila(StringPool.DecodeString(1754)) = reader(StringPool.DecodeString(11984))

            If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(29092) & reader(StringPool.DecodeString(11984))
            End If
            If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(29061) & reader(StringPool.DecodeString(11984))
            End If

            Fila(StringPool.DecodeString(5802)) = reader(StringPool.DecodeString(1767))
            Fila(StringPool.DecodeString(186607)) = reader(StringPool.DecodeString(23030))

            If reader(StringPool.DecodeString(8083)) <> 4 Then
                If impuestoincluido Then
                    Fila(StringPool.DecodeString(5894)) = reader(StringPool.DecodeString(8138)) - (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                    Fila(StringPool.DecodeString(4404)) = reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168))
                    Fila(StringPool.DecodeString(4360)) = reader(StringPool.DecodeString(8138))
                Else
                    Fila(StringPool.DecodeString(5894)) = reader(StringPool.DecodeString(8138))
                    Fila(StringPool.DecodeString(4404)) = reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168))
                    Fila(StringPool.DecodeString(4360)) = reader(StringPool.DecodeString(8138)) + (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                End If
            End If

            TablaOrigen.Rows.Add(Fila)
        End While

        ' The fourth query pairs with the third the way the second pairs with the first: same
        ' fixed description and negated amounts. Its store filter shares its opening fragment with
        ' the third query.
        sql = StringPool.DecodeString(188500) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(188798) & CStr(codEmpleado)

        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(162143) & tiendaSel & StringPool.DecodeString(40483)
        End If
        sql = sql & StringPool.DecodeString(187086)

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)
        While reader.Read
            If Not IsDBNull(reader(StringPool.DecodeString(37752))) Then
                Dim Fila As DataRow = TablaOrigen.NewRow()
                Fila(StringPool.DecodeString(1912)) = nombreEmpleado
                Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(7878))
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(180487)
                Fila(StringPool.DecodeString(5894)) = -(reader(StringPool.DecodeString(37752)))
                Fila(StringPool.DecodeString(4404)) = 0
                Fila(StringPool.DecodeString(4360)) = -(reader(StringPool.DecodeString(37752)))

                TablaOrigen.Rows.Add(Fila)
            End If
        End While

        ' This block runs only when List_Completo is True; otherwise its rows are absent from both
        ' the listing and the insert.
        If List_Completo Then
            sql = StringPool.DecodeString(188986) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
                StringPool.DecodeString(190766) & CStr(codEmpleado)

            If tiendaSel <> "" Then
                sql = sql & StringPool.DecodeString(45359) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel &
                    StringPool.DecodeString(18390) & tiendaSel & StringPool.DecodeString(1098)
            End If
            sql = sql & StringPool.DecodeString(190867)

            reader = SalesDatabase.ConsultaBD_DataTableReader(sql)

            While reader.Read
                Dim Fila As DataRow = TablaOrigen.NewRow()
                Fila(StringPool.DecodeString(1912)) = nombreEmpleado
                Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(7878))
                Fila(StringPool.DecodeString(1754)) = reader(StringPool.DecodeString(11984))

                If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                    Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(29092) & reader(StringPool.DecodeString(11984))
                End If
                If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                    Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(29061) & reader(StringPool.DecodeString(11984))
                End If

                Fila(StringPool.DecodeString(5802)) = reader(StringPool.DecodeString(1767))
                Fila(StringPool.DecodeString(186607)) = reader(StringPool.DecodeString(23030))

                If reader(StringPool.DecodeString(8083)) <> 4 Then
                    If impuestoincluido Then
                        Fila(StringPool.DecodeString(5894)) = reader(StringPool.DecodeString(8138)) - (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                        Fila(StringPool.DecodeString(4404)) = reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168))
                        Fila(StringPool.DecodeString(4360)) = reader(StringPool.DecodeString(8138))
                    Else
                        Fila(StringPool.DecodeString(5894)) = reader(StringPool.DecodeString(8138))
                        Fila(StringPool.DecodeString(4404)) = reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168))
                        Fila(StringPool.DecodeString(4360)) = reader(StringPool.DecodeString(8138)) + (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                    End If
                End If

                TablaOrigen.Rows.Add(Fila)
            End While
        End If

        ' The sixth query appends a second fixed fragment right after the employee code, so the
        ' store fragments and the closing suffix follow it.
        sql = StringPool.DecodeString(190958) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(192106) & CStr(codEmpleado)
        sql = sql & StringPool.DecodeString(172754)

        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(18254) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel &
                StringPool.DecodeString(192179) & tiendaSel & StringPool.DecodeString(1098)
        End If
        sql = sql & StringPool.DecodeString(192252)

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)

        While reader.Read
            Dim Fila As DataRow = TablaOrigen.NewRow()
            Fila(StringPool.DecodeString(1912)) = nombreEmpleado
            Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(7878))
            ' Here every description gets a prefix, including the default case, and each of the
            ' two matching values swaps in its own prefix.
            Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(192315) & reader(StringPool.DecodeString(11984))

            If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(192328) & reader(StringPool.DecodeString(11984))
            End If
            If reader(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then
                Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(192359) & reader(StringPool.DecodeString(11984))
            End If

            Fila(StringPool.DecodeString(5802)) = reader(StringPool.DecodeString(1767))
            Fila(StringPool.DecodeString(186607)) = reader(StringPool.DecodeString(23030))

            ' All three amounts are the negatives of the first block's values. Amount 121 with 21
            ' and 0, with impuestoincluido true, gives -100, -21 and -121; amount 100 with 21 and
            ' 0, with it false, also gives -100, -21 and -121. The false branch writes -b - c and
            ' -a - (b + c), which equal -(b + c) and -(a + b + c).
            If reader(StringPool.DecodeString(8083)) <> 4 Then
                If impuestoincluido Then
                    Fila(StringPool.DecodeString(5894)) = -(reader(StringPool.DecodeString(8138)) - (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168))))
                    Fila(StringPool.DecodeString(4404)) = -(reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                    Fila(StringPool.DecodeString(4360)) = -(reader(StringPool.DecodeString(8138)))
                Else
                    Fila(StringPool.DecodeString(5894)) = -(reader(StringPool.DecodeString(8138)))
                    Fila(StringPool.DecodeString(4404)) = -(reader(StringPool.DecodeString(8151))) - reader(StringPool.DecodeString(8168))
                    Fila(StringPool.DecodeString(4360)) = -(reader(StringPool.DecodeString(8138))) - (reader(StringPool.DecodeString(8151)) + reader(StringPool.DecodeString(8168)))
                End If
            End If

            TablaOrigen.Rows.Add(Fila)
        End While

        ' No closing suffix is appended to the seventh query, so the store fragment, when present,
        ' ends the statement. Its date comes from a different reader column than the earlier
        ' blocks use.
        sql = StringPool.DecodeString(192398) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(182601) & CStr(codEmpleado)

        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(182642) & tiendaSel & StringPool.DecodeString(1098)
        End If

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)

        While reader.Read
            Dim Fila As DataRow = TablaOrigen.NewRow()
            Fila(StringPool.DecodeString(1912)) = nombreEmpleado
            Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(1726))
            Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(9707)
            ' Only the third amount column carries a value, and it is negated; the other two are
            ' 0. A read value of 40 becomes 0, 0 and -40.
            Fila(StringPool.DecodeString(4360)) = -(reader(StringPool.DecodeString(5958)))
            Fila(StringPool.DecodeString(4404)) = 0
            Fila(StringPool.DecodeString(5894)) = 0
            TablaOrigen.Rows.Add(Fila)
        End While

        ' The eighth query keeps its amounts positive. It fills the extra field from a reader
        ' column of its own instead of the shared one.
        sql = StringPool.DecodeString(192642) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(183217) & CStr(codEmpleado)

        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(16855) & tiendaSel & StringPool.DecodeString(1098)
        End If

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)

        While reader.Read
            Dim Fila As DataRow = TablaOrigen.NewRow()
            Fila(StringPool.DecodeString(1912)) = nombreEmpleado
            Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(1726))
            Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(183325) & reader(StringPool.DecodeString(18604))
            Fila(StringPool.DecodeString(5802)) = reader(StringPool.DecodeString(17215))
            ' The read value goes into both the first and third amount columns, with 0 between
            ' them, so 25 read gives 25, 0 and 25.
            Fila(StringPool.DecodeString(4360)) = reader(StringPool.DecodeString(5958))
            Fila(StringPool.DecodeString(4404)) = 0
            Fila(StringPool.DecodeString(5894)) = reader(StringPool.DecodeString(5958))
            TablaOrigen.Rows.Add(Fila)
        End While

        ' The ninth query shares its post-date fragment with the seventh but uses its own store
        ' fragment.
        sql = StringPool.DecodeString(183374) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) &
            StringPool.DecodeString(182601) & CStr(codEmpleado)

        If tiendaSel <> "" Then
            sql = sql & StringPool.DecodeString(62642) & tiendaSel & StringPool.DecodeString(1098)
        End If

        reader = SalesDatabase.ConsultaBD_DataTableReader(sql)

        While reader.Read
            Dim Fila As DataRow = TablaOrigen.NewRow()
            Fila(StringPool.DecodeString(1912)) = nombreEmpleado
            Fila(StringPool.DecodeString(5774)) = reader(StringPool.DecodeString(1726))
            Fila(StringPool.DecodeString(1754)) = StringPool.DecodeString(193344) & reader(StringPool.DecodeString(1822))
            ' Amounts are negated as in the second block: 30 read gives -30, 0 and -30. The
            ' description is a fixed prefix joined to a reader column.
            Fila(StringPool.DecodeString(5894)) = -(reader(StringPool.DecodeString(5958)))
            Fila(StringPool.DecodeString(4404)) = 0
            Fila(StringPool.DecodeString(4360)) = -(reader(StringPool.DecodeString(5958)))
            Fila(StringPool.DecodeString(186607)) = reader(StringPool.DecodeString(23030))
            TablaOrigen.Rows.Add(Fila)
        End While

        ' Update sends every row added above through the insert command, while rows loaded by Fill
        ' are not resent. It returns the number of rows affected.
        Dim cant2 = Adaptador.Update(TablaOrigen)
    End Sub


End Class
