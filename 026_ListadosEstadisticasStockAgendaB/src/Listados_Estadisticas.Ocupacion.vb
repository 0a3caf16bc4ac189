' Fills the informes table for an hours-occupancy listing and a lost-customers listing, and starts
' a billing or visits ranking. Each builder clears informes and, when HaMigrado is set and the
' range starts on or before fechaMigracion, lets a listing class from Listados_Caja_Ventas_Tpv run
' first. It then reads informes into a DataTable, appends its own rows and saves them through the
' adapter's insert command. The public entry points copy their arguments onto a fresh instance and
' run that instance's builder on a worker thread while a wait form is shown. The matching report
' opens only after the thread ends.
Imports System.Data.OleDb
Imports Utilidades
Imports Microsoft.Reporting.WinForms
Partial Public Class Listados_Estadisticas


#Region "ESTADISTICAS"

#Region "Ocupacion por horas (CLASE ESTADISTICAS)"
    ''' <summary>
    ''' Builds one informes row per date and source. The texto columns hold the sale count for each
    ''' hour, numerico1 holds the amount, fecha3 the date, and numerico2 marks the source: 1 for
    ''' cabecera_factura, 2 for cabecera_factura_1 and bonus consumption. Returns and discount
    ''' vouchers are applied afterwards to the stored rows through AjustarDia, which matches rows on
    ''' fecha3 and numerico2.
    ''' </summary>
    Private Sub CrearListadoOcupacionXHoras()

        Dim sql As String
        Dim DrLeer As DataTableReader
        Dim Encontrado As Boolean = False
        Dim Encontrado1 As Boolean = False

        ' The returns are totalled per day, so each day's row gets only its own.
        Dim TotalImporteAbonos, TotalImporteAbonosAlb As New Dictionary(Of Date, Double)
        Dim TotalImporteMAbonos, TotalImporteMAbonosAlb As New Dictionary(Of Date, Double)

        ' Emptying informes first means that only this run's rows receive the header fields and
        ' the adjustments made further down.
        bdInformes.GrabacionBD("Delete * from informes")


        Dim DtInformes As New DataTable
        Dim mAdaptadorInformes As OleDb.OleDbDataAdapter
        Dim MCommandBuilder As OleDbCommandBuilder


        If HaMigrado Then

            ' The other listing class runs before informes is read back, so whatever it stores
            ' there is loaded by the Fill below and kept when the adapter saves.
            If desde <= fechaMigracion Then
                Dim _Listados_Estadisticas As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, desde, hasta, list_completo, tiendaSel, -1)

                If _Listados_Estadisticas.continuar Then
                    _Listados_Estadisticas.CrearListadoOcupacionXHoras()
                End If
            End If


        End If

        ' Only new rows are saved, so an insert command is all the adapter needs. Rows loaded by
        ' Fill stay unchanged and are not written again.
        mAdaptadorInformes = New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        MCommandBuilder = New OleDb.OleDbCommandBuilder(mAdaptadorInformes)
        mAdaptadorInformes.InsertCommand = MCommandBuilder.GetInsertCommand(True)
        mAdaptadorInformes.Fill(DtInformes)

        ' Ventas 

        sql = "Select count(numero) as numVentas,sum(total) as TotalImporte,hour(hora) as horaVenta,fechaventa   from cabecera_factura " & _
         " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        ' The pattern has a leading wildcard only, so it matches any store value that ends with
        ' tiendaSel. Single quotes are doubled so they stay inside the literal.
        If tiendaSel <> "" Then
            sql = sql & " and cabecera_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        ' A code of zero or less leaves out the employee filter, so every employee is counted.
        If codEmpleado > 0 Then
            sql = sql & " and codigo_empleado=" & codEmpleado
        End If

        ' The merge loop below depends on this ordering, because it starts a new row as soon as
        ' the date changes between consecutive records.
        sql = sql & " group by fechaventa,hour(hora) order by fechaventa,hour(hora)"


        DrLeer = DataConnection.ConsultaBD_DataTableReader(sql)
        Dim fechaActual As Date

        Dim fila As DataRow

        ' The row is created before the first read but added only when Encontrado1 shows that at
        ' least one record exists. With no sales, no empty row is stored.
        fila = DtInformes.NewRow

        If DrLeer.Read Then
            Encontrado1 = True
            fechaActual = DrLeer("fechaventa")
            fila("fecha3") = DrLeer("fechaventa")
            ' Arithmetic binds tighter than concatenation, so the column is "texto" plus the hour
            ' minus 6. For example, hour 9 goes to texto3 and hour 14 goes to texto8.
            fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
            fila.Item("numerico1") = DrLeer("totalimporte")

            fila("numerico2") = 1

        End If

        ' Consecutive records with the same date fold into one row. For example, (1st, 9h, 4
        ' sales, 60) and (1st, 10h, 2 sales, 25) give texto3=4, texto4=2 and numerico1=85.
        Do While DrLeer.Read
            If fechaActual = DrLeer("fechaventa") Then
                fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                fila.Item("numerico1") = fila.Item("numerico1") + DrLeer("totalimporte")

                fila("numerico2") = 1

            Else
                ' A new date closes the current row: it is added, and a fresh row is started with
                ' this record's values.
                DtInformes.Rows.Add(fila)
                fila = DtInformes.NewRow
                fechaActual = DrLeer("fechaventa")
                fila("fecha3") = DrLeer("fechaventa")
                fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                fila.Item("numerico1") = DrLeer("totalimporte")

                fila("numerico2") = 1

            End If


        Loop

        ' The last row is still open when the reader runs out, so it is added here.
        If Encontrado1 Then
            DtInformes.Rows.Add(fila)
        End If

        ' Ventas del año anterior

        sql = "Select count(numero) as numVentas,sum(total) as TotalImporte,hour(hora) as horaVenta,fechaventa   from cabecera_factura_1 " & _
         " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then
            sql = sql & " and cabecera_factura_1.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If

        If codEmpleado > 0 Then
            sql = sql & " and codigo_empleado=" & codEmpleado
        End If

        sql = sql & " group by fechaventa,hour(hora) order by fechaventa,hour(hora)"


        DrLeer = DataConnection.ConsultaBD_DataTableReader(sql)
        Encontrado = False

        ' Rows from cabecera_factura_1 get flag 2, so they stay separate from flag-1 rows even on
        ' the same date.
        If DrLeer.Read Then
            Encontrado = True
            fila = DtInformes.NewRow
            fechaActual = DrLeer("fechaventa")
            fila("fecha3") = DrLeer("fechaventa")
            fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
            fila.Item("numerico1") = DrLeer("totalimporte")

            fila("numerico2") = 2

        End If

        Do While DrLeer.Read
            If fechaActual = DrLeer("fechaventa") Then
                fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                fila.Item("numerico1") = fila.Item("numerico1") + DrLeer("totalimporte")

                fila("numerico2") = 2

            Else
                DtInformes.Rows.Add(fila)
                fila = DtInformes.NewRow
                fechaActual = DrLeer("fechaventa")
                fila("fecha3") = DrLeer("fechaventa")
                fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                fila.Item("numerico1") = DrLeer("totalimporte")

                fila("numerico2") = 2

            End If


        Loop

        If Encontrado Then
            DtInformes.Rows.Add(fila)
        End If
        'Devoluciones

        sql = "Select count(numero) as numVentas,sum(total) as TotalImporte,hour(hora) as horaVenta,fechaventa, FacturaPeruChile  " & _
         " from cabecera_abono " & _
         " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then
            sql = sql & " and cabecera_abono.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        If codEmpleado > 0 Then
            sql = sql & " and codigo_empleado=" & codEmpleado
        End If
        ' Returns whose pago is -1 are left out of both return totals.
        sql = sql & " and cabecera_abono.pago <> -1"

        sql = sql & " and cabecera_abono.CaracteristicaVenta = 'DV'"

        ' Grouping also by FacturaPeruChile gives each group a single value of that column, so the
        ' whole group's amount can be routed to one dictionary.
        sql = sql & " group by fechaventa,hour(hora),FacturaPeruChile order by fechaventa,hour(hora)"


        DrLeer = DataConnection.ConsultaBD_DataTableReader(sql)

        Encontrado = False
        If DrLeer.Read Then
            Encontrado = True
            ' A False value sends the amount to the totals later taken off flag-1 rows; any other
            ' value sends it to the Alb totals used for flag-2 rows.
            If DrLeer("FacturaPeruChile") = False Then
                SumarAlDia(TotalImporteAbonos, DrLeer("fechaventa"), DrLeer("totalimporte"))

            Else
                SumarAlDia(TotalImporteAbonosAlb, DrLeer("fechaventa"), DrLeer("totalimporte"))

            End If

        End If

        Do While DrLeer.Read
            If DrLeer("FacturaPeruChile") = False Then
                SumarAlDia(TotalImporteAbonos, DrLeer("fechaventa"), DrLeer("totalimporte"))

            Else
                SumarAlDia(TotalImporteAbonosAlb, DrLeer("fechaventa"), DrLeer("totalimporte"))

            End If
        Loop

        ' The same query again, now for CaracteristicaVenta 'MV'. These totals are added to the
        ' day's rows rather than subtracted.
        sql = "Select count(numero) as numVentas,sum(total) as TotalImporte,hour(hora) as horaVenta,fechaventa, FacturaPeruChile  " & _
         " from cabecera_abono " & _
         " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then
            sql = sql & " and cabecera_abono.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        If codEmpleado > 0 Then
            sql = sql & " and codigo_empleado=" & codEmpleado
        End If
        sql = sql & " and cabecera_abono.pago <> -1"
        sql = sql & " and cabecera_abono.CaracteristicaVenta = 'MV'"


        sql = sql & " group by fechaventa,hour(hora),FacturaPeruChile order by fechaventa,hour(hora)"


        DrLeer = DataConnection.ConsultaBD_DataTableReader(sql)

        Encontrado = False
        If DrLeer.Read Then
            Encontrado = True
            If DrLeer("FacturaPeruChile") = False Then
                SumarAlDia(TotalImporteMAbonos, DrLeer("fechaventa"), DrLeer("totalimporte"))

            Else
                SumarAlDia(TotalImporteMAbonosAlb, DrLeer("fechaventa"), DrLeer("totalimporte"))

            End If

        End If

        Do While DrLeer.Read
            If DrLeer("FacturaPeruChile") = False Then
                SumarAlDia(TotalImporteMAbonos, DrLeer("fechaventa"), DrLeer("totalimporte"))

            Else
                SumarAlDia(TotalImporteMAbonosAlb, DrLeer("fechaventa"), DrLeer("totalimporte"))

            End If
        Loop

        ' Bonus consumption is counted only when the program type contains one of these five
        ' words.
        If tipo_Programa.Contains("ESTETICA") Or tipo_Programa.Contains("PELUQUERIA") Or tipo_Programa.Contains("SPA") Or tipo_Programa.Contains("CLINICAS") Or tipo_Programa.Contains("MASCOTAS") Then
            ' Consumo de bono


            sql = "Select count(numero) as numVentas,sum(total) as TotalImporte,hour(hora) as horaVenta,fechaventa   from cabecera_consumo_bono " & _
             " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

            If tiendaSel <> "" Then
                sql = sql & " and cabecera_consumo_bono.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
            End If
            If codEmpleado > 0 Then
                sql = sql & " and codigo_empleado=" & codEmpleado
            End If


            sql = sql & " group by fechaventa,hour(hora) order by fechaventa,hour(hora)"


            DrLeer = DataConnection.ConsultaBD_DataTableReader(sql)

            Encontrado = False
            If DrLeer.Read Then
                Encontrado = True
                fila = DtInformes.NewRow
                fechaActual = DrLeer("fechaventa")
                fila("fecha3") = DrLeer("fechaventa")
                fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                fila.Item("numerico1") = DrLeer("totalimporte")

                ' Consumption rows share flag 2 with the cabecera_factura_1 rows. Every flag-2
                ' adjustment for a date therefore reaches both kinds of row.
                fila("numerico2") = 2

            End If

            Do While DrLeer.Read
                If fechaActual = DrLeer("fechaventa") Then
                    fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                    fila.Item("numerico1") = fila.Item("numerico1") + DrLeer("totalimporte")

                    fila("numerico2") = 2

                Else
                    DtInformes.Rows.Add(fila)
                    fila = DtInformes.NewRow
                    fechaActual = DrLeer("fechaventa")
                    fila("fecha3") = DrLeer("fechaventa")
                    fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                    fila.Item("numerico1") = DrLeer("totalimporte")

                    fila("numerico2") = 2

                End If


            Loop

            If Encontrado Then
                DtInformes.Rows.Add(fila)
            End If
        End If

        If list_completo Then

            ' With a full listing, void records are those with numero zero or less, or with borrar
            ' set to -1.
            sql = "Select count(numero) as numVentas,sum(total) as TotalImporte,hour(hora) as horaVenta,fechaventa  " & _
                " from cabecera_factura_anulaciones " & _
                " where (cabecera_factura_anulaciones.numero <=0" & _
                " or cabecera_factura_anulaciones.borrar=-1 )  " & _
                " and fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
            If tiendaSel <> "" Then
                sql = sql & " and cabecera_factura_anulaciones.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
            End If
            If codEmpleado > 0 Then
                sql = sql & " and codigo_empleado=" & codEmpleado
            End If
            sql = sql & " group by fechaventa,hour(hora) order by fechaventa,hour(hora)"


            DrLeer = DataConnection.ConsultaBD_DataTableReader(sql)


            ' These rows never receive a numerico2 value, so no voucher or return adjustment,
            ' which always filters on numerico2, changes them.
            fila = DtInformes.NewRow

            Encontrado = False
            If DrLeer.Read Then
                Encontrado = True
                fechaActual = DrLeer("fechaventa")
                fila("fecha3") = DrLeer("fechaventa")
                fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                fila.Item("numerico1") = DrLeer("totalimporte")

            End If

            Do While DrLeer.Read
                If fechaActual = DrLeer("fechaventa") Then
                    fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                    fila.Item("numerico1") = fila.Item("numerico1") + DrLeer("totalimporte")

                Else
                    DtInformes.Rows.Add(fila)
                    fila = DtInformes.NewRow
                    fechaActual = DrLeer("fechaventa")
                    fila("fecha3") = DrLeer("fechaventa")
                    fila.Item("texto" & DrLeer("horaVenta") - 6) = DrLeer("numventas")
                    fila.Item("numerico1") = DrLeer("totalimporte")

                End If


            Loop


            If Encontrado Then
                DtInformes.Rows.Add(fila)
            End If

        End If


        ' The rows must be in the database before the adjustments run, because AjustarDia issues
        ' UPDATE statements against informes and not against DtInformes.
        mAdaptadorInformes.Update(DtInformes)

        ' The vouchers are read per day and taken off that day's rows only.
        For Each dia As DataRow In DtInformes.DefaultView.ToTable(True, "fecha3", "numerico2").Select("numerico2=1")
            ' ToTable(True, ...) yields distinct date/flag pairs, so each date that has a flag-1
            ' row is queried once, with that day as both bounds.
            Dim TotalValesDescuento As Double = Principal.ObtenerTotalCobrosValesDescuento(DataConnection, dia("fecha3"), dia("fecha3"), -1, tiendaSel)

            If TotalValesDescuento <> 0 Then

                'Vales descuento servicios
                AjustarDia(-TotalValesDescuento, 1, dia("fecha3"))
            End If
        Next

        For Each dia As DataRow In DtInformes.DefaultView.ToTable(True, "fecha3", "numerico2").Select("numerico2=2")
            ' Ticket vouchers are found the same way for flag-2 dates and subtracted from that
            ' date's flag-2 rows.
            Dim TotalValesDescuentoTickets As Double = Principal.ObtenerTotalCobrosValesDescuentoTickets(DataConnection, dia("fecha3"), dia("fecha3"), -1, tiendaSel)

            If TotalValesDescuentoTickets <> 0 Then

                'Vales descuento Tickets
                AjustarDia(-TotalValesDescuentoTickets, 2, dia("fecha3"))

            End If
        Next
        ' Only positive day totals are applied. A zero or negative sum leaves that day's rows as they are.
        For Each dia In TotalImporteAbonos
            ' For example, 40 in plain returns on a day lowers numerico1 of that day's flag-1 rows
            ' by 40. Alb returns lower the flag-2 rows instead.
            If dia.Value > 0 Then AjustarDia(-dia.Value, 1, dia.Key)
        Next
        For Each dia In TotalImporteAbonosAlb
            If dia.Value > 0 Then AjustarDia(-dia.Value, 2, dia.Key)
        Next

        For Each dia In TotalImporteMAbonos
            ' Amounts from 'MV' records are added, using the same flag routing as the returns.
            If dia.Value > 0 Then AjustarDia(dia.Value, 1, dia.Key)
        Next
        For Each dia In TotalImporteMAbonosAlb
            If dia.Value > 0 Then AjustarDia(dia.Value, 2, dia.Key)
        Next

        ' The employee name, when present, is appended to the title, for example "Ocupacion Por
        ' Horas" followed by a space and the name.
        nomlistado = "Ocupacion Por Horas"
        If nomEmpleado.Length > 0 Then
            nomlistado = nomlistado & " " & nomEmpleado
        End If

        ' With no WHERE clause, the company, title and range (written as day/month/year) go onto
        ' every stored row, including those from the migrated listing.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                    "                    TEXTO34= '" & Replace(espacio, "'", "''") & "', " & _
                    "                    TEXTO30= '" & Replace(nomlistado, "'", "''") & "', " & _
                    "                    texto20= '" & (desde.ToString("dd/MM/yyyy")) & "', " & _
                    "                    texto21= '" & (hasta.ToString("dd/MM/yyyy")) & "'")


        ' The selected store is written into texto33 only when migracion is set.
        If migracion Then
            bdInformes.GrabacionBD("update informes set texto33= '" & "Tienda = " & Replace(tiendaSel, "'", "''") & "'")

        End If

    End Sub

    ''' <summary>Adds importe to the day's total.</summary>
    Private Shared Sub SumarAlDia(ByVal totales As Dictionary(Of Date, Double), ByVal dia As Date, ByVal importe As Double)
        ' For example, groups of 50 and 30 for the same day leave 80 under that date. A new date
        ' simply starts with its first amount.
        If totales.ContainsKey(dia) Then
            totales(dia) += importe
        Else
            totales(dia) = importe
        End If
    End Sub

    ''' <summary>Adds importe to numerico1 of the stored informes rows of that day with that numerico2 flag.</summary>
    Private Sub AjustarDia(ByVal importe As Double, ByVal marca As Integer, ByVal dia As Date)
        ' OleDb parameters are positional, so they must be added in the order of the question
        ' marks: amount, flag, date. Every stored row with that date and flag receives the full
        ' amount.
        Using cmd As New OleDbCommand("update informes set numerico1=numerico1+? where numerico2=? and fecha3=?", conexionInformes)
            cmd.Parameters.AddWithValue("?", importe)
            cmd.Parameters.AddWithValue("?", marca)
            cmd.Parameters.AddWithValue("?", dia)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
#End Region

#Region "Clientes Perdidos (CLASE ESTADISTICAS)"
    ''' <summary>
    ''' Runs the lost-customers builder in the background and then opens the ClientesPerdidos
    ''' report. Only desde and tiendaSel are passed to the worker instance.
    ''' </summary>
    Public Sub CrearListadoClientesPerdidos(ByVal desde As Date, ByVal tiendaSel As String)


        ' A separate instance carries the arguments, so the worker thread reads its own fields and
        ' not those of the form that started it.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad,
                                        tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoClientesPerdidos)
        mThreadCarga.Start()
        Dim fespera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)

        fespera.Show()

        Dim hiloAcabado As Boolean = True

        ' The loop keeps pumping messages with DoEvents while the thread is alive. It closes the
        ' wait form on the pass that finds the thread stopped, so the report is shown only after
        ' the data is saved.
        Do

            hiloAcabado = mThreadCarga.IsAlive

            Application.DoEvents()
            If hiloAcabado = False Then
                fespera.Cerrar()
            End If

        Loop While hiloAcabado

        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.ClientesPerdidos.rdlc")

    End Sub
    ''' <summary>
    ''' Lists customers with no invoice at all, and customers whose latest invoice date is before
    ''' desde. The second group gets one row per employee found on their highest-numbered invoice.
    ''' </summary>
    Private Sub CrearListadoClientesPerdidos()
        Dim sql As String
        Dim DrLeer As DataTableReader

        bdInformes.GrabacionBD("Delete * from informes")

        If HaMigrado Then

            If desde <= fechaMigracion Then
                Dim _Listados_Estadisticas As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, desde, hasta, list_completo, tiendaSel, -1)

                If _Listados_Estadisticas.continuar Then
                    _Listados_Estadisticas.CrearListadoClientesPerdidos()
                End If
            End If


        End If

        Dim DtInformes As New DataTable
        Dim mAdaptadorInformes As OleDb.OleDbDataAdapter
        Dim MCommandBuilder As OleDbCommandBuilder

        mAdaptadorInformes = New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        MCommandBuilder = New OleDb.OleDbCommandBuilder(mAdaptadorInformes)
        mAdaptadorInformes.InsertCommand = MCommandBuilder.GetInsertCommand(True)
        mAdaptadorInformes.Fill(DtInformes)

        ' The LEFT JOIN keeps customers without invoices, whose max number and max date then come
        ' back null. Grouping is by name, surname and last visit.
        sql = "SELECT clientes.Nombre, " & _
            "       clientes.Apellidos, " & _
            "       clientes.ultimavisita, " & _
        "       max(Cabecera_Factura.Numero) as numero, " & _
        "       max(Cabecera_Factura.FechaVenta) as fecha " & _
    " FROM clientes LEFT JOIN Cabecera_Factura ON clientes.Codigo = Cabecera_Factura.Cliente "


        If tiendaSel <> "" Then
            sql = sql & " where cabecera_Factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "'" & _
        "   and clientes.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        sql = sql & " group by clientes.nombre,clientes.apellidos,clientes.ultimavisita"


        DrLeer = DataConnection.ConsultaBD_DataTableReader(sql)
        Dim DrLeer2 As DataTableReader

        Do While DrLeer.Read
            ' A null date means there is no invoice. An older date means the customer has not
            ' bought since desde. Anyone else is skipped.
            If IsDBNull(DrLeer("fecha")) OrElse DrLeer("fecha") < desde Then

                ' Without an invoice, the row shows the stored last visit, an empty employee and 0
                ' as invoice number.
                If IsDBNull(DrLeer("numero")) Then
                    Dim fila As DataRow
                    fila = DtInformes.NewRow
                    fila("texto1") = DrLeer("nombre") & " " & DrLeer("Apellidos")
                    fila("Fecha1") = DrLeer("ultimavisita")
                    fila("texto3") = ""
                    fila("numerico22") = 0

                    DtInformes.Rows.Add(fila)
                Else
                    ' The detail lines of the highest invoice number are grouped by employee name,
                    ' so each employee gives one row with that invoice's number and the latest
                    ' invoice date.
                    sql = "Select nombreempleado " & _
                        "  from detalle_Factura " & _
                        " where num_factura = " & DrLeer("Numero")
                    If tiendaSel <> "" Then
                        sql = sql & " and detalle_Factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
                    End If
                    sql = sql & " group by nombreempleado"

                    DrLeer2 = DataConnection.ConsultaBD_DataTableReader(sql)

                    Do While DrLeer2.Read
                        Dim fila As DataRow
                        fila = DtInformes.NewRow
                        fila("texto1") = DrLeer("nombre") & " " & DrLeer("Apellidos")
                        fila("Fecha1") = DrLeer("fecha")
                        fila("texto3") = DrLeer2("NombreEmpleado")
                        fila("numerico22") = DrLeer("Numero")

                        DtInformes.Rows.Add(fila)
                    Loop
                End If
            End If
        Loop

        ' The rows are saved first, so that the following UPDATE stamps the company, the spacing
        ' text and the "since" caption onto every stored row.
        mAdaptadorInformes.Update(DtInformes)
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                    "                    TEXTO34= '" & Replace(espacio, "'", "''") & "', " & _
                    "                    texto2='(Clientes que no han venido desde: " & desde.ToShortDateString & ")'")

    End Sub
#End Region

#Region "Ranking Facturacion (CLASE ESTADISTICAS)"

    ''' <summary>
    ''' Starts the ranking builder on a worker instance, waits for it the same way as the
    ''' lost-customers listing, and then chooses one of four report layouts.
    ''' </summary>
    Public Sub CrearListadoRankingFacturacion(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal XVisitas As Boolean)


        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad,
                                        tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.list_completo = List_Completo

        ' The store, the two dates and the full-listing flag reach the worker instance.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoRankingFacturacion)
        mThreadCarga.Start()
        Dim fespera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)

        fespera.Show()

        Dim hiloAcabado As Boolean = True

        Do

            hiloAcabado = mThreadCarga.IsAlive

            Application.DoEvents()
            If hiloAcabado = False Then
                fespera.Cerrar()
            End If

        Loop While hiloAcabado

        ' XVisitas chooses between the billing and the visits layouts. ProgramaConServicios
        ' chooses between the plain and the t_-prefixed variant of each. XVisitas is used only
        ' here and is not copied to the worker.
        If Not XVisitas Then
            If Principal.ProgramaConServicios(tipo_Programa) Then
                MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.RankingFacturacion.rdlc")

            Else
                MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.t_RankingFacturacion.rdlc")


            End If
        Else
            If Principal.ProgramaConServicios(tipo_Programa) Then
                MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.RankingVisitas.rdlc")

            Else
                MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.t_RankingVisitas.rdlc")


            End If

        End If

    End Sub

#End Region

#End Region
End Class
