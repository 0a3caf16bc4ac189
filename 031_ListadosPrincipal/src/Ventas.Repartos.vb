' Fills the reporting database's informes table with invoice headers from the date range
' desde..hasta, so a report can print home-delivery sales; the per-delivery-person report also
' fills subinformes with invoice counts. Each parameterless report clears informes, may first run
' the same-named report of Listados_Caja_Ventas.Ventas over the older migrated stretch, and then
' reads cabecera_factura rows. It turns each row into one informes row, or two when cash and card
' both carry amounts, and inserts them through an OleDb adapter. SQL updates then stamp the
' company name, address, dates and translated column labels on every informes row. The overloads
' that take dates run a parameterless report on a fresh Ventas object on a worker thread while a
' wait form is shown, and they rely on the shared fields bd, bdInformes, modoCaja and idiomaTrad.
Imports UtilidadesNet
Imports System.Threading
Imports Listados_Caja_Ventas

Partial Public Class Ventas
#Region "Propiedades"
#End Region

#Region "Informes"
#Region "Relación de Ventas"
    ''' <summary>
    ''' Builds the delivery-sales report: one detail row per matching invoice, the period's expenses
    ''' total on every row, and header labels in the chosen language.
    ''' </summary>
    Public Sub crearInformeResumenVentasTotalesTelefonicas()
        Dim TablaDatos As System.Data.DataTableReader
        Dim sql As String
        Dim i As Integer
        ' Sentinel value: texto11 is written only once this variable no longer holds "-1".
        Dim clienteAnt As String = "-1"
        Dim nomEmpleado As String

        If codEmpleado = (-1) Then
            nomEmpleado = "Todos"
        Else
            nomEmpleado = nombreEmpleado
        End If

        'elimino los datos de la tabla de informes sobre los que voy a trabajar
        bdInformes.GrabacionBD("Delete from informes")

        ' The migrated-range report runs after the Delete and before the Fill below. The Delete
        ' therefore cannot clear anything that call writes, and the Fill loads informes as it
        ' stands after the call returns.
        If HaMigrado = True Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                'nuevas ventas.
                Dim objVentas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Emp_Nombre, Emp_Dir, idiomaTrad, tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If objVentas.continuar Then
                    objVentas.crearInformeResumenVentasTotalesTelefonicas()
                End If
            End If
        End If

        ' The command builder supplies only an insert command. Fill loads the existing rows as
        ' Unchanged, so Update later inserts just the rows this method adds.
        Dim TablaInformes As New DataTable
        Dim AdaptadorInformes As New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim ComandoAdaptadorInformes As New OleDb.OleDbCommandBuilder(AdaptadorInformes)
        AdaptadorInformes.InsertCommand = ComandoAdaptadorInformes.GetInsertCommand(True)
        AdaptadorInformes.Fill(TablaInformes)

        Dim totalgastos As Double = 0
        'Se cogen los gastos del periodo seleccionado
        Dim gastos As Boolean = bd.hayDatos(conexion, "Gastos", "fecha", desde, hasta)
        ' From here to On Error GoTo 0, a failing expenses query is ignored and totalgastos keeps
        ' its starting 0.
        On Error Resume Next

        ' Access date literals go between # signs. The range is inclusive at both ends because the
        ' query uses BETWEEN.
        sql = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        TablaDatos = bd.ConsultaBD_DataTableReader(sql)
        If TablaDatos.Read Then
            ' SUM returns NULL when no expense falls in the range, so NULL is mapped to 0.
            totalgastos = IIf(IsDBNull(TablaDatos("valor")), 0, TablaDatos("valor"))

        End If
        TablaDatos.Close()
        On Error GoTo 0


        sql = "SELECT cabecera_factura.Numero,
       cabecera_factura.Fecha,
       cabecera_factura.FechaVenta,
       cabecera_factura.Camarero,
       cabecera_factura.Zona_Venta,
       cabecera_factura.Total,
       cabecera_factura.Pago,
       cabecera_factura.Descuento,
       cabecera_factura.Hora,
       cabecera_factura.Codigo_Camarero,
       cabecera_factura.Hora_Inicio,
       cabecera_factura.Borrar,
       cabecera_factura.impuesto,
       cabecera_factura.impuestoincluido,
       cabecera_factura.recargo,
       cabecera_factura.efectivo,
       cabecera_factura.tarjeta,
       cabecera_factura.cliente,
       cabecera_factura.Repartidor,
       mesas.NumMesa
  FROM cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo 
 where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and cabecera_factura.borrar=0"
        ' With modoCaja 1 the filter is on modoventa. Otherwise it is on zona_venta, where this
        ' report accepts 100 or 200 and the per-delivery-person report accepts only 100.
        If modoCaja = 1 Then
            sql = sql & " and cabecera_factura.modoventa = 3"
        Else

            sql = sql & " and (cabecera_factura.zona_venta = 100 or cabecera_factura.zona_venta = 200)"
        End If
        TablaDatos = bd.ConsultaBD_DataTableReader(sql)
        i = 0
        Do While TablaDatos.Read = True
            Dim nuevaLinea As DataRow = TablaInformes.NewRow
            ' A NULL tax becomes 0 so that the subtraction into Numerico2 below still works.
            If IsDBNull(TablaDatos("impuesto")) Then
                nuevaLinea("Numerico1") = 0
            Else
                nuevaLinea("Numerico1") = TablaDatos("impuesto")
            End If

            nuevaLinea("texto21") = TablaDatos("camarero")
            nuevaLinea("numerico10") = TablaDatos("Numero")

            ' The customer lookup receives clienteAnt. texto11 is filled only if clienteAnt no
            ' longer holds its initial -1 sentinel after the call.
            LocalizarCliente(bd, TablaDatos("cliente"), clienteAnt)


            If Not clienteAnt = "-1" Then
                nuevaLinea("texto11") = clienteAnt
            End If

            nuevaLinea("FECHA3") = TablaDatos("hora")

            nuevaLinea("Numerico4") = TablaDatos("descuento")


            ' Numerico9 starts as the stored total. When the tax is included, it becomes total
            ' plus surcharge minus discount; for example 20 + 2 - 1 = 21.
            nuevaLinea("numerico9") = TablaDatos("total")
            If TablaDatos("impuestoincluido") Then
                nuevaLinea("numerico9") = (TablaDatos("total") + TablaDatos("recargo")) - nuevaLinea("Numerico4")
            End If

            nuevaLinea("fecha4") = TablaDatos("Hora_Inicio")

            nuevaLinea("Texto5") = Format(TablaDatos("fechaVenta"), "dd/MM/yyyy")

            ' Net amount is total minus tax, for example 20 - 3.47 = 16.53. On split payments this
            ' value is overwritten with the cash or card part.
            nuevaLinea("Numerico2") = TablaDatos("total") - nuevaLinea("Numerico1")
            nuevaLinea("Numerico3") = TablaDatos("recargo")

            ' A delivery code of 0 or less gets an empty name and skips the lookup.
            If TablaDatos("repartidor") > 0 Then
                nuevaLinea("texto12") = cLocalizarRepartidor(bd, TablaDatos("repartidor"))
            Else
                nuevaLinea("texto12") = ""
            End If

            'si el pago ha sido en efectivo y tarjeta desglosamos
            If TablaDatos("efectivo") = 0 Or TablaDatos("tarjeta") = 0 Then
                If Not TablaDatos("Pago") = 0 Then
                    Dim formapago As String = obtenerNomFormaPagoXCodigo(bd, TablaDatos("Pago"))
                    nuevaLinea("Texto4") = formapago
                End If
            Else
                'Forma de pago efectivo mixto
                Dim lineaEfectivo As DataRow = TablaInformes.NewRow
                ' ItemArray copies the values, so later changes to nuevaLinea do not reach the
                ' cash row. Both rows keep the same totals, tax and surcharge, and only Numerico2
                ' and Texto4 differ.
                lineaEfectivo.ItemArray = nuevaLinea.ItemArray
                lineaEfectivo("Texto4") = "Efectivo"
                ' For a split payment of 10 cash and 15 card, this row gets Numerico2 = 10 and the
                ' original row gets 15.
                lineaEfectivo("Numerico2") = TablaDatos("efectivo")
                TablaInformes.Rows.Add(lineaEfectivo)
                ' A Pago code of 1 is labelled "Tarjeta/Mixto". Any other code is looked up by
                ' name.
                If TablaDatos("Pago") = 1 Then
                    nuevaLinea("Texto4") = "Tarjeta/Mixto"
                Else
                    Dim formapago As String = obtenerNomFormaPagoXCodigo(bd, TablaDatos("Pago"))
                    nuevaLinea("Texto4") = formapago
                End If

                nuevaLinea("Numerico2") = TablaDatos("tarjeta")
            End If


            ' On split payments the cash row is added first, then this one.
            TablaInformes.Rows.Add(nuevaLinea)
        Loop
        TablaDatos.Close()

        ' Pushes every row added in the loop to informes in a single Update.
        AdaptadorInformes.Update(TablaInformes)

        ' The double is turned into text in the current culture, and a comma decimal separator is
        ' swapped for the dot SQL expects, so 1234,5 becomes 1234.5. The update has no WHERE, so
        ' every informes row gets the same total.
        bdInformes.GrabacionBD("update informes set numerico5= " & Replace(totalgastos, ",", "."))
        ' Single quotes are doubled so the names fit inside SQL string literals. Dates go inside the
        ' # delimiters month/day/year, the order Access reads there.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " &
                                "                    TEXTO34= '" & Replace(Emp_Dir, "'", "''") & "', " &
                                "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " &
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' Any language other than CASTELLANO gets each label through traducirTexto, with single
        ' quotes doubled. These updates also have no WHERE and write to every row.
        If Not (idiomaTrad.ToUpper = "CASTELLANO") Then
            bdInformes.GrabacionBD("update informes set texto26='" & Replace(traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & Replace(traducirTexto(bd, "Numero"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & Replace(traducirTexto(bd, "Telefono"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & Replace(traducirTexto(bd, "Hora Ap."), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & Replace(traducirTexto(bd, "Hora Cierre"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & Replace(traducirTexto(bd, "F. Pago"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & Replace(traducirTexto(bd, "Importe"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & Replace(traducirTexto(bd, "Impuesto"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & Replace(traducirTexto(bd, "Total"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & Replace(traducirTexto(bd, "Zona"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & Replace(traducirTexto(bd, "Descuento"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & Replace(traducirTexto(bd, "Recargo"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & Replace(traducirTexto(bd, "Totalizado por Forma de Pago"), "'", "''") & "'")
            ' ToShortDateString follows the current culture, unlike fecha1 and fecha2, which use
            ' the fixed month/day/year form.
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(traducirTexto(bd, "VENTAS TOTALES A DOMICILIO"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & Replace(traducirTexto(bd, "Total Descuentos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & Replace(traducirTexto(bd, "Total Recargos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(traducirTexto(bd, "Total Gastos"), "'", "''") & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Telefono'")
            bdInformes.GrabacionBD("update informes set texto27='Hora Ap.'")
            bdInformes.GrabacionBD("update informes set texto28='Hora Cierre'")
            bdInformes.GrabacionBD("update informes set texto29='F. Pago'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total'")
            bdInformes.GrabacionBD("update informes set texto2='Zona'")
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='Recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='VENTAS TOTALES A DOMICILIO'")
            bdInformes.GrabacionBD("update informes set texto18='Total Descuentos'")
            bdInformes.GrabacionBD("update informes set texto19='Total Recargos'")
            bdInformes.GrabacionBD("update informes set texto16='Total Gastos'")
        End If
    End Sub


    ''' <summary>
    ''' Sets up a separate Ventas object with the range and store, and runs its parameterless report
    ''' on a worker thread. While the thread is alive, the wait form is shown and DoEvents keeps the
    ''' UI responsive. The form is closed on the first pass that sees the thread has ended, and that
    ''' pass also exits the loop.
    ''' </summary>
    Public Sub crearInformeRepartosPorEmpleado(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        ' mCargarDatos and mThreadCarga are fields, so they keep the object and thread of the
        ' latest call.
        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeRepartosPorEmpleado)
        mThreadCarga.Start()
        Dim ob As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        ob.Show()
        Dim ter As Boolean = True
        Do
            ter = mThreadCarga.IsAlive
            Application.DoEvents()
            If ter = False Then
                ob.Cerrar()
            End If
        Loop Until ter = False
    End Sub
    ''' <summary>
    ''' Builds the per-delivery-person report. Detail rows go into informes with the delivery
    ''' person's name in texto21, and a per-person invoice count goes into subinformes.
    ''' </summary>
    Public Sub crearInformeRepartosPorEmpleado()
        Dim TablaDatos As System.Data.DataTableReader
        Dim sql As String
        Dim i As Integer
        Dim clienteAnt As String = "-1"

        'elimino los datos de la tabla de informes sobre los que voy a trabajar
        bdInformes.GrabacionBD("Delete from informes")

        ' Same ordering as in the delivery-sales report: the migrated-range report runs between
        ' the Delete and the Fill.
        If HaMigrado = True Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                'nuevas ventas.
                Dim objVentas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Emp_Nombre, Emp_Dir, idiomaTrad, tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If objVentas.continuar Then
                    objVentas.crearInformeRepartosPorEmpleado()
                End If
            End If
        End If

        Dim TablaInformes As New DataTable
        Dim AdaptadorInformes As New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim ComandoAdaptadorInformes As New OleDb.OleDbCommandBuilder(AdaptadorInformes)
        AdaptadorInformes.InsertCommand = ComandoAdaptadorInformes.GetInsertCommand(True)
        AdaptadorInformes.Fill(TablaInformes)

        sql = "SELECT cabecera_factura.Numero,
       cabecera_factura.Fecha,
       cabecera_factura.Camarero,
       cabecera_factura.Zona_Venta,
       cabecera_factura.Total,
       cabecera_factura.Pago,
       cabecera_factura.Descuento,
       cabecera_factura.Hora,
       cabecera_factura.Codigo_Camarero,
       cabecera_factura.Hora_Inicio,
       cabecera_factura.Borrar,
       cabecera_factura.impuesto,
       cabecera_factura.impuestoincluido,
       cabecera_factura.recargo,
       cabecera_factura.efectivo,
       cabecera_factura.tarjeta,
       cabecera_factura.repartidor,
       cabecera_factura.cliente,
       cabecera_factura.fechaventa,
       mesas.NumMesa
  FROM cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo 
 where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and cabecera_factura.borrar=0"
        If modoCaja = 1 Then
            sql = sql & " and cabecera_factura.modoventa = 3"
        Else
            ' Unlike the delivery-sales report, only zona_venta 100 is accepted outside modoCaja
            ' 1.
            sql = sql & " and cabecera_factura.zona_venta = 100"
        End If
        TablaDatos = bd.ConsultaBD_DataTableReader(sql)
        i = 0
        Do While TablaDatos.Read = True
            Dim nuevaLinea As DataRow = TablaInformes.NewRow
            If IsDBNull(TablaDatos("impuesto")) Then
                nuevaLinea("Numerico1") = 0
            Else
                nuevaLinea("Numerico1") = TablaDatos("impuesto")
            End If

            ' No check on the delivery code here, so every code, including 0, goes to the name
            ' lookup.
            nuevaLinea("texto21") = cLocalizarRepartidor(bd, TablaDatos("repartidor"))
            nuevaLinea("Numerico4") = TablaDatos("descuento")

            nuevaLinea("Numerico10") = TablaDatos("Numero")

            LocalizarCliente(bd, TablaDatos("cliente"), clienteAnt)


            If Not clienteAnt = "-1" Then
                nuevaLinea("texto11") = clienteAnt
            End If

            nuevaLinea("FECHA3") = TablaDatos("hora")

            ' Numerico9 is always the stored total here, with no adjustment for included tax.
            nuevaLinea("Numerico9") = TablaDatos("total")

            nuevaLinea("fecha4") = TablaDatos("Hora_Inicio")
            nuevaLinea("Texto5") = Format(TablaDatos("fechaVenta"), "dd/MM/yyyy")
            ' Net amount excludes both surcharge and tax, for example 20 - (2 + 3) = 15. Split
            ' payments overwrite it below.
            nuevaLinea("Numerico2") = TablaDatos("total") - (TablaDatos("recargo") + nuevaLinea("Numerico1"))
            nuevaLinea("Numerico3") = TablaDatos("recargo")


            'si el pago ha sido en efectivo y tarjeta desglosamos
            If TablaDatos("efectivo") = 0 Or TablaDatos("tarjeta") = 0 Then
                If Not TablaDatos("Pago") = 0 Then
                    Dim formapago As String = obtenerNomFormaPagoXCodigo(bd, TablaDatos("Pago"))
                    nuevaLinea("Texto4") = formapago
                End If
            Else
                'Forma de pago efectivo mixto
                Dim lineaEfectivo As DataRow = TablaInformes.NewRow
                lineaEfectivo.ItemArray = nuevaLinea.ItemArray
                lineaEfectivo("Texto4") = "Efectivo"
                lineaEfectivo("Numerico2") = TablaDatos("efectivo")
                TablaInformes.Rows.Add(lineaEfectivo)
                If TablaDatos("Pago") = 1 Then
                    nuevaLinea("Texto4") = "Tarjeta/Mixto"
                Else
                    Dim formapago As String = obtenerNomFormaPagoXCodigo(bd, TablaDatos("Pago"))
                    nuevaLinea("Texto4") = formapago
                End If

                nuevaLinea("Numerico2") = TablaDatos("tarjeta")
            End If

            TablaInformes.Rows.Add(nuevaLinea)
        Loop

        TablaDatos.Close()
        AdaptadorInformes.Update(TablaInformes)



        'Subinforme
        bdInformes.GrabacionBD("Delete * from SubInformes")
        ' Reset drops the informes columns as well as the rows. Fill can then rebuild the table
        ' with the subinformes columns, instead of merging them into the old schema.
        TablaInformes.Reset()

        'Creamos el DataAdapter para el subInforme
        AdaptadorInformes = New OleDb.OleDbDataAdapter("Select * from subinformes", conexionInformes)
        ComandoAdaptadorInformes = New OleDb.OleDbCommandBuilder(AdaptadorInformes)
        AdaptadorInformes.InsertCommand = ComandoAdaptadorInformes.GetInsertCommand(True)
        AdaptadorInformes.Fill(TablaInformes)

        ' Uses the same date and mode filters as the detail query, so the counts cover the same
        ' invoices.
        sql = "SELECT count(cabecera_factura.Numero) as Contador,
       cabecera_factura.repartidor
  FROM cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo 
 where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and cabecera_factura.borrar=0"

        If modoCaja = 1 Then
            sql = sql & " and cabecera_factura.modoventa = 3"
        Else
            sql = sql & " and cabecera_factura.zona_venta = 100"
        End If
        ' One row per delivery code. For example, 3 invoices for code 5 and 2 for code 7 give two
        ' rows with Contador 3 and 2.
        sql = sql & " group by repartidor"

        TablaDatos = bd.ConsultaBD_DataTableReader(sql)
        i = 0
        Do While TablaDatos.Read = True
            Dim nuevaLinea As DataRow = TablaInformes.NewRow

            ' texto6 holds the person's name and Numerico20 the count. Both go into subinformes.
            nuevaLinea("texto6") = cLocalizarRepartidor(bd, TablaDatos("repartidor"))
            nuevaLinea("Numerico20") = TablaDatos("contador")


            TablaInformes.Rows.Add(nuevaLinea)
        Loop
        TablaDatos.Close()
        AdaptadorInformes.Update(TablaInformes)

        ' These header updates target informes only, so the subinformes rows get no company, date
        ' or label fields.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                               "                    TEXTO34= '" & Replace(Emp_Dir, "'", "''") & "', " &
                               "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " &
                               "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        If Not (idiomaTrad.ToUpper = "CASTELLANO") Then
            bdInformes.GrabacionBD("update informes set texto26='" & Replace(traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & Replace(traducirTexto(bd, "Numero"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & Replace(traducirTexto(bd, "Telefono"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & Replace(traducirTexto(bd, "Hora Ap."), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & Replace(traducirTexto(bd, "Hora Cierre"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & Replace(traducirTexto(bd, "F. Pago"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & Replace(traducirTexto(bd, "Importe"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & Replace(traducirTexto(bd, "Impuesto"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & Replace(traducirTexto(bd, "Total"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & Replace(traducirTexto(bd, "Zona"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & Replace(traducirTexto(bd, "Descuento"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & Replace(traducirTexto(bd, "Recargo"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & Replace(traducirTexto(bd, "Totalizado por Forma de Pago"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(traducirTexto(bd, "Histórico de ventas por Repartidor"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & Replace(traducirTexto(bd, "Total Descuentos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & Replace(traducirTexto(bd, "Total Recargos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(traducirTexto(bd, "Total Gastos"), "'", "''") & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Telefono'")
            bdInformes.GrabacionBD("update informes set texto27='Hora Ap.'")
            bdInformes.GrabacionBD("update informes set texto28='Hora Cierre'")
            bdInformes.GrabacionBD("update informes set texto29='F. Pago'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total'")
            bdInformes.GrabacionBD("update informes set texto2='Zona'")
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='Recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='Histórico de ventas por Repartidor'")
            bdInformes.GrabacionBD("update informes set texto18='Total Descuentos'")
            bdInformes.GrabacionBD("update informes set texto19='Total Recargos'")
            bdInformes.GrabacionBD("update informes set texto16='Total Gastos'")
        End If
    End Sub

    ''' <summary>
    ''' Same threaded wrapper as crearInformeRepartosPorEmpleado. It copies the range and store to a
    ''' new Ventas object and runs crearInformeVentasPorZonasTotalizadoXProducto on a worker thread
    ''' behind the wait form.
    ''' </summary>
    Public Sub crearInformeVentasPorZonasTotalizadoXProducto(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeVentasPorZonasTotalizadoXProducto)
        mThreadCarga.Start()
        Dim ob As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        ob.Show()
        Dim ter As Boolean = True
        Do
            ter = mThreadCarga.IsAlive
            Application.DoEvents()
            If ter = False Then
                ob.Cerrar()
            End If
        Loop Until ter = False
    End Sub

#End Region

#End Region
End Class
