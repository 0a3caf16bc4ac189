' Builds the data for a chart that compares per-fecha amounts for two years, Anio and
' AnioComparado, with an extra condition on Mes when it is above zero. FillSalesByEmployee clears
' Grafico_VentasEmpleados and reads its column layout into a DataTable. It then runs grouped sum
' queries over VentasConsumicionEmpleados, entradas, devoluciones and comichr, first against an
' optional Insert.accdb database and then against ConexionPrimaria, turning each result row into a
' row of Valor1, Referencia1 and Referencia2. One adapter Update writes all the gathered rows
' back. Then a header row goes into TablaGrafico_Ej and rows whose proveedor equals Titulo are
' deleted. EsFechaValida, ListaCompleta, Anio, AnioComparado, Mes, TextoCabecera, Titulo,
' FechaDesde and FechaHasta are read here and must hold their values before the call.
Imports Utilidades
Imports Reporting

Partial Public Class GraficosVentasEmpleados

    ''' <summary>
    ''' Each query result is turned into rows the same way: Valor1 gets importe formatted by
    ''' FormatNumber with ReportQueries.StoredNumber digits after the decimal point, Referencia1
    ''' gets fecha and Referencia2 gets the year. For example, with StoredNumber 2 an importe of
    ''' 1234.5 becomes 1234.50, with the group separator taken from the regional settings.
    ''' Referencia2 is the only column that tells the Anio series apart from the AnioComparado
    ''' series, so a changed label pattern must stay the same for all sources of one year.
    ''' </summary>
    Private Sub FillSalesByEmployee()
        Dim consulta As String = ""
        Dim lector As Data.DataTableReader
        Dim tabla As Data.DataTable
        tabla = New Data.DataTable
        Dim adaptador As OleDb.OleDbDataAdapter
        Dim constructorComandos As OleDb.OleDbCommandBuilder
        ' Every row of the chart table is deleted before anything is read or written, so rows left
        ' from an earlier call do not mix with this call's rows.
        ConexionSecundaria.GrabacionBD("DELETE * FROM Grafico_VentasEmpleados")
        ' The adapter only supplies the table layout and the insert path. Rows are never loaded
        ' from the source queries through it.
        adaptador = New OleDb.OleDbDataAdapter("SELECT * FROM Grafico_VentasEmpleados", ReportQueries.SecondaryConnection)
        constructorComandos = New OleDb.OleDbCommandBuilder(adaptador)
        ' Passing True names the generated parameters after the columns. Assigning the command to
        ' InsertCommand is what lets the final Update send each newly added row as an INSERT.
        adaptador.InsertCommand = constructorComandos.GetInsertCommand(True)
        ' Fill gives tabla the columns Valor1, Referencia1 and Referencia2 that NewRow needs. Any
        ' rows Fill loads are marked Unchanged, so Update does not insert them again.
        adaptador.Fill(tabla)
        ' The Insert.accdb pass runs only when EsFechaValida is true and the file exists under
        ' BasesDatos beside the executable. Otherwise only the primary connection feeds the chart.
        If EsFechaValida Then
            Dim archivo As String = "Insert.accdb"
            If IO.File.Exists(Application.StartupPath & "\BasesDatos\" & archivo) Then
                Dim conexionInsert As ConexionBD
                Dim conexionOleDb As OleDb.OleDbConnection
                ' The connection string is built from the startup path and the file name, with the
                ' Jet 4.0 OLE DB provider named in it.
                Dim cadenaConexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\BasesDatos\" & archivo & ";Persist Security Info=False"
                conexionOleDb = New OleDb.OleDbConnection(cadenaConexion)
                If conexionOleDb.State = ConnectionState.Closed Then
                    ' The connection is opened before it is wrapped, because the ConexionBD built
                    ' on it is used right away for queries.
                    conexionOleDb.Open()
                End If
                conexionInsert = New ConexionBD(conexionOleDb)
                ' The query text is the year appended to the BETWEEN clause, then the optional Mes
                ' condition, then the closing parenthesis with grouping and ordering by fecha.
                ' Each date therefore yields one row with the summed precio.
                consulta = "Select fecha, sum(precio) as importe From VentasConsumicionEmpleados WHERE (fecha BETWEEN " & Anio
                ' When Mes is zero or less, no month condition is added and Referencia2 holds the
                ' year alone. When Mes is above zero, Referencia2 becomes "month,year" from
                ' FormatMonthName.
                If Mes > 0 Then
                    consulta = consulta & " and f_entre_primera <=" & Mes
                End If
                consulta = consulta & ") group by fecha order by fecha"
                ' The same reader variable is reassigned for every query. Each loop reads its own
                ' result to the end before the next query replaces it.
                lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                While lector.Read
                    Dim fila As Data.DataRow
                    fila = tabla.NewRow
                    fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    fila("Referencia1") = lector("fecha")
                    fila("Referencia2") = Anio
                    If Mes > 0 Then fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
                    tabla.Rows.Add(fila)
                End While
                ' This repeats the previous query with AnioComparado. Rows from this result carry
                ' AnioComparado in Referencia2, which separates them from the Anio rows above.
                consulta = "Select fecha, sum(precio) as importe From VentasConsumicionEmpleados WHERE (fecha BETWEEN " & AnioComparado
                If Mes > 0 Then
                    consulta = consulta & " and f_entre_primera <=" & Mes
                End If
                consulta = consulta & ") group by fecha order by fecha"
                lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                While lector.Read
                    Dim fila As Data.DataRow
                    fila = tabla.NewRow
                    fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    fila("Referencia1") = lector("fecha")
                    fila("Referencia2") = AnioComparado
                    If Mes > 0 Then
                        fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
                    End If
                    tabla.Rows.Add(fila)
                End While
                ' The entradas sums are added only when ListaCompleta is set. Otherwise that
                ' source is left out of both years' series.
                If ListaCompleta Then
                    consulta = "SELECT entradas.fecha, sum(entradas.precio) AS importe FROM entradas where (entradas.fecha between " & Anio
                    If Mes > 0 Then
                        consulta = consulta & " AND f_entre_primera <=" & Mes
                    End If
                    consulta = consulta & ") group by entradas.fecha order by entradas.fecha"
                    lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                    While lector.Read
                        Dim fila As Data.DataRow
                        fila = tabla.NewRow
                        fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        fila("Referencia1") = lector("fecha")
                        fila("Referencia2") = Anio
                        If Mes > 0 Then
                            fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
                        End If
                        tabla.Rows.Add(fila)
                    End While
                    consulta = "SELECT entradas.fecha, sum(entradas.precio) AS importe FROM entradas where (entradas.fecha between " & AnioComparado
                    If Mes > 0 Then
                        consulta = consulta & " AND f_entre_primera <=" & Mes
                    End If
                    consulta = consulta & ") group by entradas.fecha order by entradas.fecha"
                    lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                    While lector.Read
                        Dim fila As Data.DataRow
                        fila = tabla.NewRow
                        fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        fila("Referencia1") = lector("fecha")
                        fila("Referencia2") = AnioComparado
                        If Mes > 0 Then
                            fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
                        End If
                        tabla.Rows.Add(fila)
                    End While
                End If
                ' devoluciones is summed as precio*-1, and the formatted result is multiplied by
                ' -1 again, so Valor1 has the same sign as the plain sum of precio. For example,
                ' precio summing to 50 returns -50, FormatNumber gives the text -50.00 with two
                ' digits, and the multiplication turns it back into the number 50.
                consulta = "Select fecha, sum(precio*-1) as importe From devoluciones WHERE (fecha BETWEEN " & Anio
                If Mes > 0 Then
                    consulta = consulta & " and f_entre_primera <=" & Mes
                End If
                consulta = consulta & ") group by fecha order by fecha"
                lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                While lector.Read
                    Dim fila As Data.DataRow
                    fila = tabla.NewRow
                    ' FormatNumber returns text, so this multiplication converts that text back to
                    ' a number before Valor1 is set.
                    fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) * -1
                    fila("Referencia1") = lector("fecha")
                    fila("Referencia2") = Anio
                    If Mes > 0 Then
                        fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
                    End If
                    tabla.Rows.Add(fila)
                End While
                ' This is the AnioComparado counterpart of the devoluciones query, with the same
                ' double negation applied to Valor1.
                consulta = "Select fecha, sum(precio*-1) as importe From devoluciones WHERE (fecha BETWEEN " & AnioComparado
                If Mes > 0 Then
                    consulta = consulta & " and f_entre_primera <=" & Mes
                End If
                consulta = consulta & ") group by fecha order by fecha"
                lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                While lector.Read
                    Dim fila As Data.DataRow
                    fila = tabla.NewRow
                    fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) * -1
                    fila("Referencia1") = lector("fecha")
                    fila("Referencia2") = AnioComparado
                    If Mes > 0 Then
                        fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
                    End If
                    tabla.Rows.Add(fila)
                End While
                ' comichr is summed over cuantia rather than precio and is not negated, so its
                ' amounts keep the sign stored in the table.
                consulta = "SELECT comichr.fecha, SUM(comichr.cuantia) AS importe FROM comichr WHERE (comichr.fecha BETWEEN " & Anio
                If Mes > 0 Then
                    consulta = consulta & " and f_entre_primera <=" & Mes
                End If
                consulta = consulta & ") GROUP BY comichr.fecha order by comichr.fecha"
                lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                While lector.Read
                    Dim fila As Data.DataRow
                    fila = tabla.NewRow
                    fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    fila("Referencia1") = lector("fecha")
                    fila("Referencia2") = Anio
                    If Mes > 0 Then
                        fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
                    End If
                    tabla.Rows.Add(fila)
                End While
                ' These are the comichr sums for AnioComparado, labelled with AnioComparado in
                ' Referencia2.
                consulta = "SELECT comichr.fecha, SUM(comichr.cuantia) AS importe FROM comichr WHERE (comichr.fecha BETWEEN " & AnioComparado
                If Mes > 0 Then
                    consulta = consulta & " and f_entre_primera <=" & Mes
                End If
                consulta = consulta & ") GROUP BY comichr.fecha order by comichr.fecha"
                lector = conexionInsert.ConsultaBD_DataTableReader(consulta)
                While lector.Read
                    Dim fila As Data.DataRow
                    fila = tabla.NewRow
                    fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    fila("Referencia1") = lector("fecha")
                    fila("Referencia2") = AnioComparado
                    If Mes > 0 Then
                        fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
                    End If
                    tabla.Rows.Add(fila)
                End While
                ' The Insert.accdb connection is closed here, after its last query. Its rows are
                ' already in tabla, so they are written by the same Update as the primary rows.
                conexionOleDb.Close()
            End If
        End If
        ' The primary pass repeats the same series on ConexionPrimaria and adds to the same tabla.
        ' When Insert.accdb was read, one fecha can therefore appear in two rows with the same
        ' Referencia2, one from each database.
        consulta = "Select fecha, sum(precio) as importe From VentasConsumicionEmpleados WHERE (fecha BETWEEN " & Anio
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") group by fecha order by fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = Anio
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
            End If
            tabla.Rows.Add(fila)
        End While
        ' These are the primary VentasConsumicionEmpleados sums for AnioComparado.
        consulta = "Select fecha, sum(precio) as importe From VentasConsumicionEmpleados WHERE (fecha BETWEEN " & AnioComparado
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") group by fecha order by fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = AnioComparado
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
            End If
            tabla.Rows.Add(fila)
        End While
        ' In the primary pass the entries come from entradas_p, summed as precio*-1 without the
        ' later multiplication by -1. Valor1 is therefore the negative of the summed precio: a sum
        ' of 30 is stored as -30.00 with two digits.
        consulta = "Select fecha, sum(precio*-1) as importe From entradas_p WHERE (fecha BETWEEN " & Anio
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") group by fecha order by fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = Anio
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
            End If
            tabla.Rows.Add(fila)
        End While
        ' This is the same entradas_p query for AnioComparado, with the same sign inversion left
        ' in place.
        consulta = "Select fecha, sum(precio*-1) as importe From entradas_p WHERE (fecha BETWEEN " & AnioComparado
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") group by fecha order by fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = AnioComparado
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
            End If
            tabla.Rows.Add(fila)
        End While
        ' As in the Insert.accdb pass, the entradas sums come in only when ListaCompleta is set.
        If ListaCompleta Then
            consulta = "SELECT entradas.fecha, sum(entradas.precio) AS importe FROM entradas where (entradas.fecha between " & Anio
            If Mes > 0 Then
                consulta = consulta & " AND f_entre_primera <=" & Mes
            End If
            consulta = consulta & ") group by entradas.fecha order by entradas.fecha"
            lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
            While lector.Read
                Dim fila As Data.DataRow
                fila = tabla.NewRow
                fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                fila("Referencia1") = lector("fecha")
                fila("Referencia2") = Anio
                If Mes > 0 Then
                    fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
                End If
                tabla.Rows.Add(fila)
            End While
            consulta = "SELECT entradas.fecha, sum(entradas.precio) AS importe FROM entradas where (entradas.fecha between " & AnioComparado
            If Mes > 0 Then
                consulta = consulta & " AND f_entre_primera <=" & Mes
            End If
            consulta = consulta & ") group by entradas.fecha order by entradas.fecha"
            lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
            While lector.Read
                Dim fila As Data.DataRow
                fila = tabla.NewRow
                fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                fila("Referencia1") = lector("fecha")
                fila("Referencia2") = AnioComparado
                If Mes > 0 Then
                    fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
                End If
                tabla.Rows.Add(fila)
            End While
        End If
        ' The primary devoluciones rows use the same double negation as in the Insert.accdb pass,
        ' so Valor1 keeps the sign of the summed precio.
        consulta = "Select fecha, sum(precio*-1) as importe From devoluciones WHERE (fecha BETWEEN " & Anio
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") group by fecha order by fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) * -1
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = Anio
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
            End If
            tabla.Rows.Add(fila)
        End While
        ' These are the primary devoluciones sums for AnioComparado.
        consulta = "Select fecha, sum(precio*-1) as importe From devoluciones WHERE (fecha BETWEEN " & AnioComparado
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") group by fecha order by fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) * -1
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = AnioComparado
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
            End If
            tabla.Rows.Add(fila)
        End While
        ' These are the primary comichr sums over cuantia for Anio, without sign changes.
        consulta = "SELECT comichr.fecha, SUM(comichr.cuantia) AS importe FROM comichr WHERE (comichr.fecha BETWEEN " & Anio
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") GROUP BY comichr.fecha order by comichr.fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = Anio
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & Anio
            End If
            tabla.Rows.Add(fila)
        End While
        ' The comichr sums for AnioComparado are the last series added before the write.
        consulta = "SELECT comichr.fecha, SUM(comichr.cuantia) AS importe FROM comichr WHERE (comichr.fecha BETWEEN " & AnioComparado
        If Mes > 0 Then
            consulta = consulta & " and f_entre_primera <=" & Mes
        End If
        consulta = consulta & ") GROUP BY comichr.fecha order by comichr.fecha"
        lector = ConexionPrimaria.ConsultaBD_DataTableReader(consulta)
        While lector.Read
            Dim fila As Data.DataRow
            fila = tabla.NewRow
            fila("Valor1") = FormatNumber(lector("importe"), ReportQueries.StoredNumber, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            fila("Referencia1") = lector("fecha")
            fila("Referencia2") = AnioComparado
            If Mes > 0 Then
                fila("Referencia2") = ReportQueries.FormatMonthName(Mes) & "," & AnioComparado
            End If
            tabla.Rows.Add(fila)
        End While

        ' Update walks tabla and sends each row in the Added state through the generated
        ' InsertCommand. It returns how many rows were written. Rows built in both passes are
        ' saved here in one call, so nothing reaches Grafico_VentasEmpleados until every query has
        ' finished.
        Dim filasActualizadas As Integer = adaptador.Update(tabla)

        ' Single quotes in TextoCabecera are doubled so the text stays inside its quoted literal.
        ' The dates go between # as date literals, in month/day/year order whatever the current
        ' culture.
        ConexionSecundaria.GrabacionBD("Insert Into TablaGrafico_Ej (Referencia,FecJun1,FecJun2) VALUES ('" _
                                       & Replace(TextoCabecera, "'", "''") & "',#" & FechaDesde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,#" & FechaHasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)")
        ' Rows of TablaGrafico_Ej whose proveedor equals Titulo are removed, with single quotes in
        ' Titulo doubled so it stays inside its literal. GrabacionBD returns the number of rows it
        ' reports as affected.
        Dim filasBorradas As Integer = ConexionSecundaria.GrabacionBD("Delete DISTINCT Proveedor from TablaGrafico_Ej Where proveedor='" & Replace(Titulo, "'", "''") & "'")

    End Sub

End Class
