' Fills a report table with one employee's sales-related movements for a date range, then writes
' the new rows back to the report database. An OleDbDataAdapter on conexionInformes first loads
' the target table, which gives it its columns, and an OleDbCommandBuilder supplies the insert
' command. Several queries run in turn through SalesDatabase.ConsultaBD_DataTableReader, each
' filtered by date range, employee code and optional shop, and each result record becomes one row
' with NOMBRE, DESCRIPCION, DESCRIPCIONop, Cantidad and Neto. Some blocks keep the signs as read
' while others negate them, and a single adaptador.Update at the end inserts everything appended.
Imports System.Data.OleDb
Imports Resources

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' nombreEmpleado is only copied into each row's NOMBRE and never enters a query, while
    ''' codEmpleado filters every query. An empty tiendaSel drops the shop filter, and List_Completo
    ''' adds one extra query block.
    ''' </summary>
    Public Sub CrearListadoVentasxEmpleadoIndividualTotalizado(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String)
        Dim strSQL As String = ""
        Dim DR As DataTableReader

        Dim Tabla As New DataTable
        ' Fill must run before any NewRow call, because it brings in the schema that gives NewRow
        ' its NOMBRE, DESCRIPCION, DESCRIPCIONop, Cantidad and Neto columns.
        Dim adaptador As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim MiTransaccion As OleDbCommandBuilder = New OleDbCommandBuilder(adaptador)
        ' Rows loaded by Fill are Unchanged, so the final Update inserts only the rows this method
        ' adds. GetInsertCommand(True) names its parameters after the columns.
        adaptador.InsertCommand = MiTransaccion.GetInsertCommand(True)
        Dim Counter As Integer = adaptador.Fill(Tabla)

        ' Single quotes are doubled so the shop value stays inside its quoted SQL literal; for
        ' example D'ARC becomes D''ARC, while tiendaSel itself stays raw for the empty check.
        Dim tiendaSQL As String = Replace(tiendaSel, "'", "''")

        ' The query text joins pool fragments with both dates, which are formatted by _dateFormat
        ' and wrapped in # delimiters, and the employee code as text; for example, codEmpleado 42
        ' is inserted as 42.
        strSQL = StringPool.DecodeString(173895) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(174677) & CStr(codEmpleado) & StringPool.DecodeString(174724)
        ' When impuestoincluido is False, the whole string is rebuilt with a different leading
        ' fragment and the same tail. This must run before the shop clause is appended, or that
        ' clause would be lost.
        If impuestoincluido = False Then strSQL = StringPool.DecodeString(174791) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(174677) & CStr(codEmpleado) & StringPool.DecodeString(174724)
        ' The escaped shop value is inserted twice, into two separate fragments, and the clause is
        ' closed with a quote and parenthesis.
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(40327) & tiendaSQL & StringPool.DecodeString(40404) & tiendaSQL & "') "

        ' The closing fragment goes on last, after the optional shop clause.
        strSQL = strSQL & StringPool.DecodeString(175637)

        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        ' Each record read produces exactly one appended row.
        While DR.Read = True
            Dim Fila = Tabla.NewRow
            Fila.Item("NOMBRE") = nombreEmpleado

            ' Several movement codes share one description. A code not listed here leaves
            ' DESCRIPCION at the new row's default.
            Select Case DR("Tipo_Movimiento")
                Case "AC", "COS", "CTJ"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(126858)
                Case "CCR"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(134596)
                Case "CCH", "CCG", "OTR"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(175997)
                Case "SIS"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176012)
                Case "DEV"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176029)
                Case "C01"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176058)
                Case "AEN"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176099)
            End Select

            ' The operation text is copied first, then replaced for CTJ and COS by a fixed prefix
            ' plus the same text; for example, CTJ with text X gives prefix & X.
            Fila.Item("DESCRIPCIONop") = DR("DescripOperac")
            If DR("Tipo_Movimiento") = "CTJ" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(176134) & DR("DescripOperac")
            If DR("Tipo_Movimiento") = "COS" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(176155) & DR("DescripOperac")
            ' Cantidad and Neto are copied with the sign the query returns.
            Fila.Item("Cantidad") = DR(StringPool.DecodeString(176166))
            Fila.Item("Neto") = DR(StringPool.DecodeString(176199))

            Tabla.Rows.Add(Fila)
        End While

        ' This second block has the same row mapping and tax switch as the first, but different
        ' leading, trailing and shop-clause fragments.
        strSQL = StringPool.DecodeString(176226) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(174677) & CStr(codEmpleado) & StringPool.DecodeString(177052)
        If impuestoincluido = False Then strSQL = StringPool.DecodeString(177123) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(174677) & CStr(codEmpleado) & StringPool.DecodeString(177052)
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(42547) & tiendaSQL & StringPool.DecodeString(42628) & tiendaSQL & "') "

        strSQL = strSQL & StringPool.DecodeString(178017)

        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        While DR.Read = True
            Dim Fila = Tabla.NewRow
            Fila.Item("NOMBRE") = nombreEmpleado

            Select Case DR("Tipo_Movimiento")
                Case "AC", "COS", "CTJ"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(126858)
                Case "CCR"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(134596)
                Case "CCH", "CCG", "OTR"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(175997)
                Case "SIS"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176012)
                Case "DEV"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176029)
                Case "C01"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176058)
                Case "AEN"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(176099)
            End Select

            Fila.Item("DESCRIPCIONop") = DR("DescripOperac")
            If DR("Tipo_Movimiento") = "CTJ" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(176134) & DR("DescripOperac")
            If DR("Tipo_Movimiento") = "COS" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(176155) & DR("DescripOperac")
            Fila.Item("Cantidad") = DR(StringPool.DecodeString(176166))
            Fila.Item("Neto") = DR(StringPool.DecodeString(176199))

            Tabla.Rows.Add(Fila)
        End While


        ' This extra block runs only for a complete listing and has no impuestoincluido variant.
        If List_Completo = True Then
            strSQL = StringPool.DecodeString(178397) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(174677) & CStr(codEmpleado) & StringPool.DecodeString(179625)
            If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(179716) & tiendaSQL & StringPool.DecodeString(179817) & tiendaSQL & "') "

            strSQL = strSQL & StringPool.DecodeString(179920)

            DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

            While DR.Read = True
                Dim Fila = Tabla.NewRow
                Fila.Item("NOMBRE") = nombreEmpleado

                Select Case DR("Tipo_Movimiento")
                    Case "AC", "COS", "CTJ"
                        Fila.Item("DESCRIPCION") = StringPool.DecodeString(126858)
                    Case "CCR"
                        Fila.Item("DESCRIPCION") = StringPool.DecodeString(134596)
                    Case "CCH", "CCG", "OTR"
                        Fila.Item("DESCRIPCION") = StringPool.DecodeString(175997)
                    Case "SIS"
                        Fila.Item("DESCRIPCION") = StringPool.DecodeString(176012)
                    Case "DEV"
                        Fila.Item("DESCRIPCION") = StringPool.DecodeString(176029)
                    Case "C01"
                        Fila.Item("DESCRIPCION") = StringPool.DecodeString(176058)
                    Case "AEN"
                        Fila.Item("DESCRIPCION") = StringPool.DecodeString(176099)
                End Select

                Fila.Item("DESCRIPCIONop") = DR("DescripOperac")
                If DR("Tipo_Movimiento") = "CTJ" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(176134) & DR("DescripOperac")
                If DR("Tipo_Movimiento") = "COS" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(176155) & DR("DescripOperac")
                Fila.Item("Cantidad") = DR(StringPool.DecodeString(176166))
                Fila.Item("Neto") = DR(StringPool.DecodeString(176199))
                Fila.Item("Neto") = DR(StringPool.DecodeString(176199))

                Tabla.Rows.Add(Fila)
            End While
        End If

        'PEDIDOS A CUENTA, ENTREGAS A CUENTA
        strSQL = StringPool.DecodeString(68922) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & "# AND VENTAS1.EMPLEADO=" & CStr(codEmpleado)
        ' Unlike the earlier blocks, the shop clause here adds one comparison closed by a single
        ' quote.
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(40327) & tiendaSQL & "'"
        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        ' Records whose PED_ENT.total is null add no row. Each other record adds a row with
        ' Cantidad 1 and a negated total; for example, a total of 50 gives Neto -50.
        While DR.Read = True
            If Not IsDBNull(DR("PED_ENT.total")) Then
                Dim Fila = Tabla.NewRow
                Fila.Item("NOMBRE") = nombreEmpleado
                Fila.Item("DESCRIPCION") = "ENTREGA A CUENTA"
                Fila.Item("DESCRIPCIONop") = ""
                Fila.Item("Cantidad") = 1
                Fila.Item("Neto") = -IIf(IsDBNull(DR("PED_ENT.total")) = True, 0, DR("PED_ENT.total"))

                Tabla.Rows.Add(Fila)
            End If
        End While

        'PEDIDOS A CUENTA, ENTREGAS A CUENTA
        strSQL = StringPool.DecodeString(180538) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & "#  AND VENTAS1.EMPLEADO=" & CStr(codEmpleado)
        ' This block uses a different leading fragment and shop fragment, with the same row shape
        ' and sign as the previous one.
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(42547) & tiendaSQL & "'"
        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        While DR.Read = True
            If Not IsDBNull(DR("PED_ENT.total")) Then
                Dim Fila = Tabla.NewRow
                Fila.Item("NOMBRE") = nombreEmpleado
                Fila.Item("DESCRIPCION") = "ENTREGA A CUENTA"
                Fila.Item("DESCRIPCIONop") = ""
                Fila.Item("Cantidad") = 1
                Fila.Item("Neto") = -IIf(IsDBNull(DR("PED_ENT.total")) = True, 0, DR("PED_ENT.total"))

                Tabla.Rows.Add(Fila)
            End If
        End While

        ' This query is built from three pool fragments, with the optional shop clause placed
        ' between the second and the closing one.
        strSQL = StringPool.DecodeString(180891) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(174677) & CStr(codEmpleado) & StringPool.DecodeString(181625)
        strSQL = strSQL & StringPool.DecodeString(181688)
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(18254) & tiendaSQL & StringPool.DecodeString(43867) & tiendaSQL & "') "
        strSQL = strSQL & StringPool.DecodeString(181753)

        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        While DR.Read = True
            Dim Fila = Tabla.NewRow
            Fila.Item("NOMBRE") = nombreEmpleado

            ' These descriptions come from a separate set of pool entries from the ones used in
            ' the earlier blocks.
            Select Case DR("Tipo_Movimiento")
                Case "AC", "COS", "CTJ"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(182093)
                Case "CCR"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(182120)
                Case "CCH", "CCG", "OTR"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(182147)
                Case "SIS"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(182172)
                Case "DEV"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(182199)
                Case "C01"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(182238)
                Case "AEN"
                    Fila.Item("DESCRIPCION") = StringPool.DecodeString(182289)
            End Select

            ' The column name here is taken from a pool entry. For CTJ and COS, the next lines
            ' then write DESCRIPCIONop directly.
            Fila.Item(StringPool.DecodeString(182334)) = DR("DescripOperac")
            If DR("Tipo_Movimiento") = "CTJ" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(182349) & DR("DescripOperac")
            If DR("Tipo_Movimiento") = "COS" Then Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(182380) & DR("DescripOperac")
            ' Both values are negated here; for example, a record with quantity 3 and amount 20
            ' gives Cantidad -3 and Neto -20.
            Fila.Item("Cantidad") = -DR(StringPool.DecodeString(176166))
            Fila.Item("Neto") = -DR(StringPool.DecodeString(176199))

            Tabla.Rows.Add(Fila)
        End While

        ' Each record becomes a row with a fixed description and Cantidad -1. The amount column,
        ' named by a pool entry, is negated.
        strSQL = StringPool.DecodeString(182401) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(182601) & CStr(codEmpleado)
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(182642) & tiendaSQL & "') "
        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        While DR.Read = True
            Dim Fila = Tabla.NewRow
            Fila.Item("NOMBRE") = nombreEmpleado
            Fila.Item("DESCRIPCION") = StringPool.DecodeString(182713)
            ' The operation text wraps one field of the record between two fixed fragments.
            Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(182746) & DR(StringPool.DecodeString(18604)) & StringPool.DecodeString(66956)
            Fila.Item("Cantidad") = -1
            Fila.Item("Neto") = -DR(StringPool.DecodeString(5958))

            Tabla.Rows.Add(Fila)
        End While

        ' This is the positive counterpart of the previous block: Cantidad is 1 and the amount is
        ' kept as read.
        strSQL = StringPool.DecodeString(182801) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(183217) & CStr(codEmpleado)
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(16855) & tiendaSQL & "') "
        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        While DR.Read = True
            Dim Fila = Tabla.NewRow
            Fila.Item("NOMBRE") = nombreEmpleado
            Fila.Item("DESCRIPCION") = StringPool.DecodeString(183282)
            Fila.Item("DESCRIPCIONop") = StringPool.DecodeString(183325) & DR(StringPool.DecodeString(18604))
            Fila.Item("Cantidad") = 1
            Fila.Item("Neto") = DR(StringPool.DecodeString(5958))

            Tabla.Rows.Add(Fila)
        End While

        ' DESCRIPCIONop is not set in this block, so it keeps the new row's default. Cantidad is
        ' -1 and the amount is negated.
        strSQL = StringPool.DecodeString(183374) & Format(desde, _dateFormat) & "# AND #" & Format(hasta, _dateFormat) & StringPool.DecodeString(182601) & CStr(codEmpleado)
        If tiendaSel <> "" Then strSQL = strSQL & StringPool.DecodeString(62642) & tiendaSQL & "') "
        DR = SalesDatabase.ConsultaBD_DataTableReader(strSQL)

        While DR.Read = True
            Dim Fila = Tabla.NewRow
            Fila.Item("NOMBRE") = nombreEmpleado
            Fila.Item("DESCRIPCION") = StringPool.DecodeString(71710)
            Fila.Item("Cantidad") = -1
            Fila.Item("Neto") = -DR(StringPool.DecodeString(5958))

            Tabla.Rows.Add(Fila)
        End While

        ' All appended rows are inserted in this one call. If any earlier query throws, the
        ' exception leaves the method before this line and nothing is written.
        adaptador.Update(Tabla)
    End Sub

End Class
