' Rebuilds the ListadoTotalRankingVendidos report table for the chosen date range and optional
' shop. It first empties the table, then reads price sums per client and per description from
' sales, and also from quotes when list_completo is set. Each client's consecutive rows are
' collapsed into one summary row, which relies on the queries being ordered by client id. The rows
' are inserted through an OleDb adapter, a run record is written to informes, and the date range,
' plus the shop when migracion is set, is stamped on all rows of the table.
Imports Utilidades.Funciones
Partial Public Class Listados_Estadisticas

#Region "Otros Listados"

    Sub CrearListadoRankingFacturacion()
        ' Clearing first means the fill below returns an empty table that still has the right
        ' schema, so Update only ever inserts.
        bdInformes.GrabacionBD("DELETE From ListadoTotalRankingVendidos")
        Dim consulta As String
        Dim Listado_RVF As New DataTable
        Dim DA_lRVF As New OleDb.OleDbDataAdapter("SELECT * " &
                                                   "FROM ListadoTotalRankingVendidos", conexionInformes)
        Dim CB = New OleDb.OleDbCommandBuilder(DA_lRVF)
        ' The command builder derives the INSERT from the SELECT's schema, and True makes it use
        ' column names as parameter names; no update or delete commands are needed because every
        ' row added here is new.
        DA_lRVF.InsertCommand = CB.GetInsertCommand(True)
        Dim i As Integer = DA_lRVF.Fill(Listado_RVF)

        ' Dates are embedded as #...# literals formatted with _dateFormat, and both ends of the
        ' range are inclusive.
        consulta = "SELECT Clientes.Id, FormatoVentas.Descripcion, Sum(FormatoVentas.Venta_Precio) AS Total_Precio " &
                   "From (Clientes INNER Join Ventas On Clientes.Id = Ventas.ClienteID) INNER join FormatoVentas On Ventas.ID = FormatoVentas.VentaID " &
                        "WHERE Ventas.Fecha_Ven >= #" & Format(desde, _dateFormat) & "# AND Ventas.Fecha_Ven <= #" & Format(hasta, _dateFormat) & "# "
        ' An empty tiendaSel means all shops; when it is set, both the sale's shop and the
        ' client's shop must match it, with single quotes doubled so the SQL literal stays intact.
        If tiendaSel <> "" Then
            consulta = consulta & " And Ventas.N_Tienda='" & Replace(tiendaSel, "'", "''") & "' And Clientes.Tienda='" & Replace(tiendaSel, "'", "''") & "'"
        End If
        ' Ordering by Clientes.Id keeps all rows of one client together, which the control-break
        ' loop below depends on.
        consulta = consulta & " GROUP BY Clientes.Id, FormatoVentas.Descripcion ORDER BY Clientes.Id asc, FormatoVentas.Descripcion Asc"
        Dim tabla As DataRow
        Dim Vendedor As Long = -1
        Dim RegistrosTablaVentas As DataTableReader
        RegistrosTablaVentas = bd_anterior.ConsultaBD_DataTableReader(consulta)

        ' The first record opens the first client's row. Cliente holds the client id, Precio_Lin
        ' the largest single description sum, Repeticiones the number of descriptions, Producto
        ' the grand total, Id the "TIPO" total, and Ventas_Pendientes the total of every other
        ' description.
        If RegistrosTablaVentas.Read Then
            Vendedor = RegistrosTablaVentas("Id")
            tabla = Listado_RVF.NewRow
            tabla.Item("Cliente") = RegistrosTablaVentas("Id")
            tabla.Item("Precio_Lin") = RegistrosTablaVentas("Total_Precio")
            tabla.Item("Repeticiones") = 1
            tabla.Item("Producto") = RegistrosTablaVentas("Total_Precio")
            If RegistrosTablaVentas("Descripcion") = "TIPO" Then
                tabla.Item("Id") = RegistrosTablaVentas("Total_Precio")
            Else
                tabla.Item("Ventas_Pendientes") = RegistrosTablaVentas("Total_Precio")
            End If
        End If

        While RegistrosTablaVentas.Read
            ' Same client: fold this record in. For example, client 5 with TIPO 10 and OTRO 30
            ' ends with Precio_Lin 30, Repeticiones 2, Producto 40, Id 10 and Ventas_Pendientes
            ' 30.
            If RegistrosTablaVentas("Id") = Vendedor Then
                tabla.Item("Precio_Lin") = IIf(RegistrosTablaVentas("Total_Precio") > tabla.Item("Precio_Lin"), RegistrosTablaVentas("Total_Precio"), tabla.Item("Precio_Lin"))
                tabla.Item("Repeticiones") += 1
                tabla.Item("Producto") += RegistrosTablaVentas("Total_Precio")
                If RegistrosTablaVentas("Descripcion") = "TIPO" Then
                    ' DBNull is treated as 0 because the client's earlier records may have filled
                    ' only the other column.
                    tabla.Item("Id") = IIf(IsDBNull(tabla.Item("Id")), 0, tabla.Item("Id")) + RegistrosTablaVentas("Total_Precio")
                Else
                    tabla.Item("Ventas_Pendientes") = IIf(IsDBNull(tabla.Item("Ventas_Pendientes")), 0, tabla.Item("Ventas_Pendientes")) + RegistrosTablaVentas("Total_Precio")
                End If
            Else
                ' The client has changed, so the finished row is stored and a new one is started
                ' from the current record.
                Listado_RVF.Rows.Add(tabla)
                tabla = Listado_RVF.NewRow
                Vendedor = RegistrosTablaVentas("Id")
                tabla = Listado_RVF.NewRow
                tabla.Item("Cliente") = RegistrosTablaVentas("Id")
                tabla.Item("Precio_Lin") = RegistrosTablaVentas("Total_Precio")
                tabla.Item("Repeticiones") = 1
                tabla.Item("Producto") = RegistrosTablaVentas("Total_Precio")
                If RegistrosTablaVentas("Descripcion") = "TIPO" Then
                    tabla.Item("Id") = RegistrosTablaVentas("Total_Precio")
                Else
                    tabla.Item("Ventas_Pendientes") = RegistrosTablaVentas("Total_Precio")
                End If
            End If
        End While
        ' Stores the last client's row. tabla is still Nothing when the query returned no records,
        ' and then nothing is added.
        If tabla IsNot Nothing Then Listado_RVF.Rows.Add(tabla)
        ' Quote rows are appended as separate rows, so a client with both sales and quotes ends up
        ' with two summary rows.
        If list_completo Then
            consulta = "SELECT Clientes.Id, FormatoPresup.Descripcion, Sum(FormatoPresup.PresupCli_Precio) AS Total_Precio " &
                "FROM Clientes INNER JOIN (Presupuestos INNER JOIN FormatoPresup ON Presupuestos.ID = FormatoPresup.PresupuestoID) ON Clientes.Id = Presupuestos.ClienteID " &
                    "WHERE Presupuestos.Fecha_Presup >= #" & Format(desde, _dateFormat) & "# AND Presupuestos.Fecha_Presup <= #" & Format(hasta, _dateFormat) & "# "
            If tiendaSel <> "" Then
                consulta = consulta & " AND Presupuestos.N_Tienda='" & Replace(tiendaSel, "'", "''") & "' And Clientes.Tienda='" & Replace(tiendaSel, "'", "''") & "'"
            End If

            consulta += " GROUP BY Clientes.Id, FormatoPresup.Descripcion " &
                "ORDER BY Clientes.Id ASC, FormatoPresup.Descripcion ASC"

            RegistrosTablaVentas = bd_anterior.ConsultaBD_DataTableReader(consulta)
            ' Resetting tabla prevents the last sales row from being added a second time when the
            ' quote query returns nothing.
            tabla = Nothing
            If RegistrosTablaVentas.Read Then
                Vendedor = RegistrosTablaVentas("Id")
                tabla = Listado_RVF.NewRow
                tabla.Item("Cliente") = RegistrosTablaVentas("Id")
                tabla.Item("Precio_Lin") = RegistrosTablaVentas("Total_Precio")
                tabla.Item("Repeticiones") = 1
                tabla.Item("Producto") = RegistrosTablaVentas("Total_Precio")
                If RegistrosTablaVentas("Descripcion") = "TIPO" Then
                    tabla.Item("Id") = RegistrosTablaVentas("Total_Precio")
                Else
                    tabla.Item("Ventas_Pendientes") = RegistrosTablaVentas("Total_Precio")
                End If
            End If

            While RegistrosTablaVentas.Read
                If RegistrosTablaVentas("Id") = Vendedor Then
                    tabla.Item("Precio_Lin") = IIf(RegistrosTablaVentas("Total_Precio") > tabla.Item("Precio_Lin"), RegistrosTablaVentas("Total_Precio"), tabla.Item("Precio_Lin"))
                    tabla.Item("Repeticiones") += 1
                    tabla.Item("Producto") += RegistrosTablaVentas("Total_Precio")
                    If RegistrosTablaVentas("Descripcion") = "TIPO" Then
                        tabla.Item("Id") = IIf(IsDBNull(tabla.Item("Id")), 0, tabla.Item("Id")) + RegistrosTablaVentas("Total_Precio")
                    Else
                        tabla.Item("Ventas_Pendientes") = IIf(IsDBNull(tabla.Item("Ventas_Pendientes")), 0, tabla.Item("Ventas_Pendientes")) + RegistrosTablaVentas("Total_Precio")
                    End If
                Else
                    Listado_RVF.Rows.Add(tabla)
                    tabla = Listado_RVF.NewRow
                    Vendedor = RegistrosTablaVentas("Id")
                    tabla = Listado_RVF.NewRow
                    tabla.Item("Cliente") = RegistrosTablaVentas("Id")
                    tabla.Item("Precio_Lin") = RegistrosTablaVentas("Total_Precio")
                    tabla.Item("Repeticiones") = 1
                    tabla.Item("Producto") = RegistrosTablaVentas("Total_Precio")
                    If RegistrosTablaVentas("Descripcion") = "TIPO" Then
                        tabla.Item("Id") = RegistrosTablaVentas("Total_Precio")
                    Else
                        tabla.Item("Ventas_Pendientes") = RegistrosTablaVentas("Total_Precio")
                    End If
                End If
            End While
            If tabla IsNot Nothing Then Listado_RVF.Rows.Add(tabla)
        End If

        ' Sends every row added above through the generated insert command.
        i = DA_lRVF.Update(Listado_RVF)
        ' Logs the run under the company name, with espacio as the report name and the database's
        ' now() as the execution time.
        bdInformes.GrabacionBD("INSERT INTO informes (empresa,nombre,fechaEjecucion)" &
                               "values('" & Replace(Emp_Nombre, "'", "''") & "','" & Replace(espacio, "'", "''") & "',now())")
        ' Stamps the range on every row, using invariant MM/dd/yyyy so the #...# literal does not
        ' depend on the machine's culture.
        i = bdInformes.GrabacionBD("UPDATE ListadoTotalRankingVendidos SET Fecha_Desde=#" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " &
                                        "Fecha_Hasta=#" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' The shop is written only when migracion is set; an empty tiendaSel stores an empty
        ' string.
        If migracion Then
            i = bdInformes.GrabacionBD("UPDATE ListadoTotalRankingVendidos SET N_Tienda='" & Replace(tiendaSel, "'", "''") & "'")
        End If
    End Sub

#End Region

End Class
