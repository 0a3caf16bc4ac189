' Builds two statistics listings into the report table est_trabajosXHx, reading source rows
' through bd_anterior and writing through a data adapter on conexionInformes. Each method empties
' the table and fills a DataTable with its columns. It then turns query results into new rows and
' inserts them with the adapter's generated insert command. Both methods log the run in
' Estadisticas_Listados and share the fields desde, hasta, tiendaSel and _dateFormat. Because both
' write the same target table, each run replaces what the other left.
Imports System.Data.OleDb
Imports Utilidades
Partial Public Class Listados_Estadisticas

    ''' <summary>
    ''' Pivots per-date, per-hour job counts from est_trabajosxh into one row per date, with one
    ''' column per hour and a day total in the 00-06 column.
    ''' </summary>
    Public Sub CrearListadoOcupacionXHoras()

        ' Emptying the table first means Update only has to insert, and the Fill below returns the
        ' column layout with no rows.
        Dim x As Integer = bdInformes.GrabacionBD("TRUNCATE TABLE est_trabajosXHx")


        Dim sql As String
        Dim lector As DataTableReader
        Dim tabla As New DataTable
        Dim cmd As New OleDbDataAdapter("Select * from est_trabajosXHx", conexionInformes)
        Dim cb As New OleDbCommandBuilder(cmd)

        ' GetInsertCommand(True) names the parameters after the columns; no update or delete
        ' command is needed because every row written here is new.
        cmd.InsertCommand = cb.GetInsertCommand(True)
        Dim s As Integer = cmd.Fill(tabla)

        ' Count(Horas) counts only rows whose Horas is not null; the second pass uses count(*)
        ' instead.
        sql = "Select Fecha,Hora,Count(Horas) as NumTrabajos From est_trabajosxh where (Fecha between #" & Format(desde, _dateFormat) & "# and #" & Format(hasta, _dateFormat) & "#)"
        If tiendaSel <> "" Then
            ' Doubling single quotes keeps a store name such as O'Neil inside the SQL string
            ' literal.
            sql = sql & " And est_trabajosxh.Nombre_Tienda='" & Replace(tiendaSel, "'", "''") & "'"
        End If
        sql = sql & " group by fecha,hora order by fecha,hora"
        lector = bd_anterior.ConsultaBD_DataTableReader(sql)
        Dim fechaR As DateTime

        Dim fila As DataRow = tabla.NewRow
        If lector.Read Then
            fechaR = lector("Fecha")
            fila.Item("Fecha") = lector("Fecha")
            ' Hour h lands in column H(h-6), so a count for hour 9 goes to H3; 00-06 starts the
            ' day total that later hours of the same date add to.
            fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
            fila.Item("00-06") = lector("NumTrabajos")
        End If

        While lector.Read
            ' A row is closed only when Fecha changes, so the grouping depends on the query's
            ' order by fecha,hora.
            If fechaR = lector("Fecha") Then
                fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
                fila.Item("00-06") += lector("NumTrabajos")
            Else

                'meter fila nueva
                tabla.Rows.Add(fila)
                'crear nuevafila
                fila = tabla.NewRow
                fechaR = lector("Fecha")
                fila.Item("Fecha") = lector("Fecha")
                fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
                fila.Item("00-06") = lector("NumTrabajos")
            End If
        End While

        sql = "Select Fecha, Hora, count(*) as NumTrabajos From est_trabajosxh where (Fecha between #" & Format(desde, _dateFormat) & "# and #" & Format(hasta, _dateFormat) & "#)"
        If tiendaSel <> "" Then
            sql = sql & " And est_trabajosxh.Nombre_Tienda='" & Replace(tiendaSel, "'", "''") & "'"
        End If
        sql = sql & " group by fecha,hora order by fecha,hora"

        ' Clearing removes the rows added in the previous pass before they reach Update, so only
        ' rows built by the last pass that runs are inserted.
        tabla.Rows.Clear()
        lector = bd_anterior.ConsultaBD_DataTableReader(sql)

        If lector.Read Then
            fila = tabla.NewRow
            fechaR = lector("Fecha")
            fila.Item("Fecha") = lector("Fecha")
            fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
            fila.Item("00-06") = lector("NumTrabajos")
        End If

        While lector.Read
            If fechaR = lector("Fecha") Then
                fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
                fila.Item("00-06") += lector("NumTrabajos")
            Else

                'meter fila nueva
                tabla.Rows.Add(fila)
                'crear nuevafila
                fila = tabla.NewRow
                fechaR = lector("Fecha")
                fila.Item("Fecha") = lector("Fecha")
                fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
                fila.Item("00-06") = lector("NumTrabajos")
            End If
        End While
        ' Inside the loop a row is added only on a date change, so the last date's row is added
        ' here.
        tabla.Rows.Add(fila)

        ' With list_completo set, the table is rebuilt once more from the Count(Horas) query,
        ' replacing the count(*) rows.
        If list_completo Then
            sql = "Select Fecha,Hora,Count(Horas) as NumTrabajos From est_trabajosxh where (Fecha between #" & Format(desde, _dateFormat) & "# and #" & Format(hasta, _dateFormat) & "#)"
            If tiendaSel <> "" Then
                sql = sql & " And est_trabajosxh.Nombre_Tienda='" & Replace(tiendaSel, "'", "''") & "'"
            End If
            sql = sql & " group by fecha,hora order by fecha,hora"
            tabla.Rows.Clear()
            lector = bd_anterior.ConsultaBD_DataTableReader(sql)
            fila = tabla.NewRow
            If lector.Read Then
                fechaR = lector("Fecha")
                fila.Item("Fecha") = lector("Fecha")
                fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
                fila.Item("00-06") = lector("NumTrabajos")
            End If

            While lector.Read
                If fechaR = lector("Fecha") Then
                    fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
                    fila.Item("00-06") += lector("NumTrabajos")
                Else

                    'meter fila nueva
                    tabla.Rows.Add(fila)
                    'crear nuevafila
                    fila = tabla.NewRow
                    fechaR = lector("Fecha")
                    fila.Item("Fecha") = lector("Fecha")
                    fila.Item("H" & (lector("Hora") - 6)) = lector("NumTrabajos")
                    fila.Item("00-06") = lector("NumTrabajos")
                End If
            End While
            tabla.Rows.Add(fila)
        End If

        ' Update sends every row still in the Added state through InsertCommand, and z receives
        ' the number of rows written.
        Dim z As Integer = cmd.Update(tabla)

        ' desde and hasta are written month/day/year, the order Access reads between #.
        Dim w As Integer = bdInformes.GrabacionBD("INSERT INTO Estadisticas_Listados(empresa,parte,desde,hasta) VALUES('" & Replace(Emp_Nombre, "'", "''") & "','" & Replace(espacio, "'", "''") & "',#" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,#" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)")
        ' During a migration the store is flagged as having its statistics and listings done.
        If migracion Then
            Dim v As Integer = bdInformes.GrabacionBD("UPDATE TIENDAS_MIGRADAS SET ESTADISTICAS_y_LISTADOS=True WHERE Tienda='" & Replace(tiendaSel, "'", "''") & "'")
        End If


    End Sub
    ''' <summary>
    ''' Lists clients whose last date FechaU is before desde, optionally for one store, into the
    ''' same est_trabajosXHx table.
    ''' </summary>
    Public Sub CrearListadoClientesPerdidos()
        bdInformes.GrabacionBD("TRUNCATE TABLE est_trabajosXHx")

        Dim lector, lectorA As DataTableReader
        Dim sql As String

        Dim tabla As New DataTable
        Dim cmd As New OleDbDataAdapter("Select * from est_trabajosXHx", conexionInformes)
        Dim cb As New OleDbCommandBuilder(cmd)

        cmd.InsertCommand = cb.GetInsertCommand(True)

        Dim s As Integer = cmd.Fill(tabla)
        sql = "select Nombre_Tiend,FechaU,Codigo,Telefono1,Telefono2 from clientes where [FechaU]<#" & Format(desde, _dateFormat) & "#"
        If tiendaSel <> "" Then
            sql = sql & " and clientes.Nombre_Tiend='" & Replace(tiendaSel, "'", "''") & "' and clientes.Nombre_Tiend='" & Replace(tiendaSel, "'", "''") & "'"
        End If
        sql = sql & " order by Nombre_Tiend, FechaU"

        lector = bd_anterior.ConsultaBD_DataTableReader(sql)
        Dim fila As DataRow
        While lector.Read
            ' Rows with a null FechaU also pass this check, as do those earlier than desde.
            If IsDBNull(lector("FechaU")) OrElse lector("FechaU") < desde Then
                ' A client with no first phone still gets one row, with an empty phone text and 0
                ' as the number.
                If IsDBNull(lector("Telefono1")) Then
                    fila = tabla.NewRow
                    fila.Item("Cliente/Vendedor") = lector("Codigo") & " - " & lector("Nombre_Tiend")
                    fila.Item("FechaU") = lector("FechaU")
                    fila.Item("Telefonos") = ""
                    fila.Item("numTelefonos") = 0
                    tabla.Rows.Add(fila)
                Else
                    ' Invariant formatting keeps a dot as decimal separator whatever the machine
                    ' culture, so 600123456 becomes Telefono=600123456.
                    sql = "Select * from circulares_telefonos where Telefono=" & Convert.ToDecimal(lector("Telefono1"), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    If tiendaSel <> "" Then
                        sql = sql & " and Nombre_Tiend='" & Replace(tiendaSel, "'", "''") & "'"
                    End If
                    sql = sql & " order by Telefono"
                    lectorA = bd_anterior.ConsultaBD_DataTableReader(sql)
                    ' One row is added per matching circulares_telefonos record, so a phone with
                    ' no match adds no row for that client.
                    While lectorA.Read
                        fila = tabla.NewRow
                        fila.Item("Cliente/Vendedor") = lector("Codigo") & " - " & lector("Nombre_Tiend")
                        fila.Item("FechaU") = lector("FechaU")
                        fila.Item("Telefonos") = lectorA("Telefono")
                        fila.Item("numTelefonos") = lector("Telefono1")
                        tabla.Rows.Add(fila)
                    End While
                End If

            End If

        End While

        cmd.Update(tabla)
        ' Only a cutoff date applies to this listing, so hasta is stored as Null.
        bdInformes.GrabacionBD("INSERT INTO Estadisticas_Listados(empresa,parte,desde,hasta) VALUES('" & Replace(Emp_Nombre, "'", "''") & "','" & Replace(espacio, "'", "''") & "',#" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,Null)")


    End Sub




End Class
