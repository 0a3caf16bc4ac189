' Builds the daily sales-and-cash totals report by filling two report tables, ImpSala and
' VentasCaja, through bdInformes, from expense and movement data read from SalesDatabase. Detail
' rows are gathered into a DataTable and written in one adapter update; summary totals are then
' queried separately, appended as extra ImpSala rows, and combined into a signed 'POSITIVO'
' balance. It relies on class fields set before the call: the Desde/Hasta range, the optional
' store code tiendaSel, List_Completo, migracion, idiomaTrad and the company and space names.
Imports Resources
Imports Utilidades

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Parses the selected store code as a Long and prints it back in invariant form, so only a
    ''' plain integer reaches the SQL text; a non-numeric tiendaSel throws a FormatException here
    ''' instead of producing a query. An empty selection yields an empty string.
    ''' </summary>
    Private Function TiendaSQL() As String
        If tiendaSel = "" Then Return ""
        Return Long.Parse(tiendaSel, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Rebuilds ImpSala from scratch on each call, then adds the single VentasCaja header row. Each
    ''' total starts at 0 so a missing query result leaves it neutral in the balance.
    ''' </summary>
    Public Sub CrearListadoVentasTotalesxDia()
        Dim sSQL As String = ""
        Dim dr As Data.DataTableReader
        Dim imp_pst As Double = 0
        Dim imp_gld As Double = 0
        Dim imp_pend As Double = 0
        Dim imp_ant As Double = 0
        Dim imp_entr As Double = 0

        ' ImpSala is emptied first, so the Fill below only reads the table schema into dt.
        bdInformes.GrabacionBD("Delete from ImpSala")

        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter("Select * from ImpSala", conexionInformes)
        Dim dcbd As New OleDb.OleDbCommandBuilder(da)
        ' The command builder derives the INSERT used by da.Update from the Select * query, so the
        ' rows added to dt must match ImpSala's columns.
        da.InsertCommand = dcbd.GetInsertCommand(True)
        Dim num As Integer = da.Fill(dt)

        'populate your dataset!
        sSQL = "SELECT TiposGasto.Desc_TG AS Tipo, Gastos.Importe, Gastos.Tienda, Gastos.CodGasto "
        sSQL = sSQL & "FROM Gastos INNER JOIN TiposGasto ON Gastos.CodGasto = TiposGasto.CodGasto "
        ' Both bounds are inclusive, and the dates are compared as text formatted with
        ' _dateFormat.
        sSQL = sSQL & "WHERE (Gastos.FechaGasto >= '" & Format(Desde, _dateFormat) & "') AND (Gastos.FechaGasto <= '" & Format(Hasta, _dateFormat) & "') "
        If tiendaSel <> "" Then
            sSQL = sSQL & "AND (Gastos.Tienda = " & TiendaSQL() & ") "
        End If

        dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        While dr.Read()
            Dim dw As DataRow = dt.NewRow()
            dw("Linea") = dr.Item("Tipo")
            dw("Importe") = dr.Item("Importe")
            dw("CodUsu") = dr.Item("Tienda")
            ' Expense type 4 is stored with CodUsu 0 instead of its store number.
            If dr.Item("CodGasto") = 4 Then dw("CodUsu") = 0
            dt.Rows.Add(dw)
        End While

        sSQL = "SELECT Movimientos.Descripcion, Movimientos.Total, Movimientos.Tienda, Movimientos.Forma_Pago AS Tipo "
        sSQL = sSQL & "FROM Movimientos "
        sSQL = sSQL & "WHERE (Movimientos.Fecha >= '" & Format(Desde, _dateFormat) & "') AND (Movimientos.Fecha <= '" & Format(Hasta, _dateFormat) & "') "
        If tiendaSel <> "" Then
            sSQL = sSQL & "AND (Movimientos.Tienda = " & TiendaSQL() & ") "
        End If

        dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        While dr.Read()
            Dim dw As DataRow = dt.NewRow()
            dw("Linea") = dr.Item("Descripcion")
            dw("Importe") = dr.Item("Total")
            dw("CodUsu") = dr.Item("Tienda")
            ' Same rule as for expenses: movements with payment form 4 get CodUsu 0.
            If dr.Item("Tipo") = 4 Then dw("CodUsu") = 0
            dt.Rows.Add(dw)
        End While

        ' In the full listing with a store selected, movements from every other store are added
        ' too, so the detail covers all stores while the sums below stay filtered.
        If List_Completo = True AndAlso tiendaSel <> "" Then
            sSQL = "SELECT Movimientos.Descripcion, Movimientos.Total, Movimientos.Tienda, Movimientos.Forma_Pago AS Tipo "
            sSQL = sSQL & "FROM Movimientos "
            sSQL = sSQL & "WHERE (Movimientos.Fecha >= '" & Format(Desde, _dateFormat) & "') AND (Movimientos.Fecha <= '" & Format(Hasta, _dateFormat) & "') "
            sSQL = sSQL & "AND (Movimientos.Tienda <> " & TiendaSQL() & ") "

            dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            While dr.Read()
                Dim dw As DataRow = dt.NewRow()
                dw("Linea") = dr.Item("Descripcion")
                dw("Importe") = dr.Item("Total")
                dw("CodUsu") = dr.Item("Tienda")
                If dr.Item("Tipo") = 4 Then dw("CodUsu") = 0
                dt.Rows.Add(dw)
            End While
        End If

        ' Inserts every row added to dt into ImpSala in one call, through the generated
        ' InsertCommand.
        Dim func As Integer = da.Update(dt)

        sSQL = "SELECT SUM(Gastos.Importe) AS Total "
        sSQL = sSQL & "FROM Gastos INNER JOIN TiposGasto ON Gastos.CodGasto = TiposGasto.CodGasto "
        sSQL = sSQL & "WHERE (Gastos.FechaGasto >= '" & Format(Desde, _dateFormat) & "') AND (Gastos.FechaGasto <= '" & Format(Hasta, _dateFormat) & "') "
        If tiendaSel <> "" Then
            ' Unlike the detail query, the store filter here also accepts Tienda = -1 rows.
            sSQL = sSQL & "AND (Gastos.Tienda = " & TiendaSQL() & " or Gastos.Tienda=-1 or Gastos.Tienda=" & TiendaSQL() & ") "
        End If
        dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        ' SUM returns NULL when no row matches; IIf maps that to 0.
        If dr.Read Then imp_pst = IIf(IsDBNull(dr.Item("Total")), 0, dr.Item("Total"))

        sSQL = "SELECT SUM(Movimientos.Total) AS Total "
        sSQL = sSQL & "FROM Movimientos  "
        sSQL = sSQL & "WHERE (Movimientos.Fecha >= '" & Format(Desde, _dateFormat) & "') AND (Movimientos.Fecha <= '" & Format(Hasta, _dateFormat) & "') AND (Movimientos.Forma_Pago = 5) "
        If tiendaSel <> "" Then
            sSQL = sSQL & "AND (Movimientos.Tienda = " & TiendaSQL() & " or Movimientos.Tienda=-1) "
        End If
        dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        If dr.Read Then imp_gld = IIf(IsDBNull(dr.Item("Total")), 0, dr.Item("Total"))

        sSQL = "SELECT SUM(Movimientos.Total) AS Total "
        sSQL = sSQL & "FROM Movimientos  "
        sSQL = sSQL & "WHERE (Movimientos.Fecha >= '" & Format(Desde, _dateFormat) & "') AND (Movimientos.Fecha <= '" & Format(Hasta, _dateFormat) & "') AND (Movimientos.Forma_Pago = 3) "
        If tiendaSel <> "" Then
            sSQL = sSQL & "AND (Movimientos.Tienda = " & TiendaSQL() & " or Movimientos.Tienda=-1) "
        End If
        dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
        If dr.Read Then imp_pend = IIf(IsDBNull(dr.Item("Total")), 0, dr.Item("Total"))

        ' The opening amounts are only computed for a single-day report; over a range, imp_entr
        ' and imp_ant stay 0.
        If Desde = Hasta Then
            sSQL = "SELECT SUM(Movimientos.Total) AS Total "
            sSQL = sSQL & "FROM Movimientos  "
            ' Strictly before the day, so payment form 5 for the day itself is counted only in
            ' imp_gld.
            sSQL = sSQL & "WHERE (Movimientos.Fecha < '" & Format(Desde, _dateFormat) & "') AND (Movimientos.Forma_Pago = 5) "
            If tiendaSel <> "" Then
                sSQL = sSQL & "AND (Movimientos.Tienda = " & TiendaSQL() & " or Movimientos.Tienda=-1) "
            End If
            dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            If dr.Read Then imp_entr = IIf(IsDBNull(dr.Item("Total")), 0, dr.Item("Total"))

            sSQL = "SELECT SUM(Movimientos.Total) AS Total "
            sSQL = sSQL & "FROM Movimientos  "
            ' Uses <= here, so payment form 4 on the report day itself is included.
            sSQL = sSQL & "WHERE (Movimientos.Fecha <= '" & Format(Desde, _dateFormat) & "') AND (Movimientos.Forma_Pago = 4 )"
            If tiendaSel <> "" Then
                sSQL = sSQL & "AND (Movimientos.Tienda = " & TiendaSQL() & " or Movimientos.Tienda=-1) "
            End If
            dr = SalesDatabase.ConsultaBD_DataTableReader(sSQL)
            If dr.Read Then imp_ant = IIf(IsDBNull(dr.Item("Total")), 0, dr.Item("Total"))
        End If

        Dim imp_garajes As Double = 0
        imp_garajes = DbQueries.GetSumByDateRange(SalesDatabase, Desde, Hasta, -1, tiendaSel)

        bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) values('Varios' , 0)")
        Dim importe_pos As Double = 0

        ' Worked example: imp_pst 100, imp_gld 50, imp_pend 30, imp_ant 20, imp_entr 10,
        ' imp_garajes 5 gives -100 - 50 + 30 + 20 - 10 - 5 = -115.
        importe_pos = (-imp_pst - imp_gld + imp_pend + imp_ant - imp_entr - imp_garajes)

        If imp_garajes > 0 Then
            ' Replacing the comma with a point keeps the number in dot-decimal form when CStr uses
            ' a comma culture. This total goes into the Linea text with Importe 0.
            bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) values('" & Replace(CStr(imp_garajes), ",", ".") & "' , 0)")
        End If

        If imp_pst > 0 Then
            bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) values('" & Replace(CStr(imp_pst), ",", ".") & "' , 0)")
        End If
        If imp_gld > 0 Then
            bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) values('" & Replace(CStr(imp_gld), ",", ".") & "' , 0)")
        End If
        If imp_pend > 0 Then
            ' Pending and prior totals go into the Importe column with an empty Linea, unlike the
            ' other totals.
            bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) values('', " & Replace(CStr(imp_pend), ",", ".") & ")")
        End If
        If imp_ant > 0 Then
            bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) values('', " & Replace(CStr(imp_ant), ",", ".") & ")")
        End If
        If imp_entr > 0 Then
            bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) values('" & Replace(CStr(imp_entr), ",", ".") & "' , 0)")
        End If

        ' The balance row is always written, even when it is zero or negative.
        bdInformes.GrabacionBD("INSERT INTO ImpSala(Linea, Importe) SELECT 'POSITIVO', " & Replace(CStr(importe_pos), ",", "."))

        ' Single quotes in the company and space names are doubled so they stay inside the SQL
        ' string literals.
        Dim num_reg As Integer = bdInformes.GrabacionBD("INSERT INTO VentasCaja(Descripcion, Entrada, Salida, Saldo, Empresa, Espacio, FechaDesde, FechaHasta) " _
                                                        & "VALUES ('Ventas por patrones guardados' , 0, 0, 0,'" & Replace(Emp_Nombre, "'", "''") & "', '" & Replace(espacio, "'", "''") & "', '" & Desde.ToShortDateString & "', '" & Hasta.ToShortDateString & "')")
        If migracion AndAlso tiendaSel <> "" Then
            ' The UPDATE has no WHERE clause, so it sets Tienda on every VentasCaja row.
            num_reg = bdInformes.GrabacionBD("UPDATE VentasCaja set Tienda=" & TiendaSQL() & " ")
        End If

        ' For any other language setting, the header's text columns are overwritten with values
        ' that DbQueries.GetOrCreateValue returns for each Spanish label.
        If idiomaTrad <> "es-ES" Then

            bdInformes.GrabacionBD("Update VentasCaja set Espacio = '" & Replace(DbQueries.GetOrCreateValue(SalesDatabase, "Espacio"), "'", "''") & "'")
            bdInformes.GrabacionBD("Update VentasCaja set Empresa = '" & Replace(DbQueries.GetOrCreateValue(SalesDatabase, "Empresa"), "'", "''") & "'")
            num_reg = bdInformes.GrabacionBD("UPDATE VentasCaja set Descripcion = '" & Replace(DbQueries.GetOrCreateValue(SalesDatabase, "Patrones guardados"), "'", "''") & "'")
            num_reg = bdInformes.GrabacionBD("UPDATE VentasCaja set Entrada = '" & Replace(DbQueries.GetOrCreateValue(SalesDatabase, "Entrada"), "'", "''") & "'")
            ' The looked-up label is prefixed to the short date, so FechaDesde and FechaHasta end
            ' up holding label plus date rather than the date alone.
            num_reg = bdInformes.GrabacionBD("UPDATE VentasCaja set FechaDesde = '" & Replace(DbQueries.GetOrCreateValue(SalesDatabase, "Fecha desde:"), "'", "''") & " " & Desde.ToShortDateString & "'")
            num_reg = bdInformes.GrabacionBD("UPDATE VentasCaja set FechaHasta = '" & Replace(DbQueries.GetOrCreateValue(SalesDatabase, "Fecha hasta:"), "'", "''") & " " & Hasta.ToShortDateString & "'")
            ' This overwrites the numeric store code set above with the looked-up label text.
            num_reg = bdInformes.GrabacionBD("UPDATE VentasCaja set Tienda = '" & Replace(DbQueries.GetOrCreateValue(SalesDatabase, "Tienda"), "'", "''") & "'")

        End If

    End Sub

End Class
