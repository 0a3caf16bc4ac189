''' <summary>
''' Builds a chart of sales totals by sale type for one year or one month, optionally compared with
''' a second year. MostrarReportXTipoVenta copies its parameters into a fresh instance and runs that
''' instance's CrearListadoVentasXTipoVenta on a background thread while a wait form keeps the UI
''' alive. The worker empties the informes table in the report database and seeds zero rows for
''' fixed sale-type categories. It then appends summed invoice, cancelled-invoice and credit-note
''' amounts and stamps the company name, date range and labels onto every row. When the thread ends,
''' frmGraficoEstadisticas opens with a bar-series report if a second year was given, otherwise with
''' a pie chart.
''' </summary>
Public Class GraficosVentasXTipo
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim bd As New UtilidadesNet.ConexionNet(Principal.con)
    Dim bdInformes As New UtilidadesNet.ConexionNet(Principal.conexionInformes)
    Dim migracion As Boolean
    Dim conexion As OleDb.OleDbConnection
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As UtilidadesNet.ColorearNet
    Dim tamEspera As UtilidadesNet.RedimensionarNet
    Dim idiomaTrad As String
    ''' <summary>
    ''' Reads the first row of opciones once and turns null name or address into empty strings;
    ''' Emp_Nombre is later written into texto35 of every report row.
    ''' </summary>
    Public Sub New(ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _idiomaTrad As String, ByVal _migracion As Boolean)
        Me.migracion = _migracion
        conexion = Principal.con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = Principal.col
        tamEspera = Principal.tam
        idiomaTrad = _idiomaTrad
        Dim emp As Data.DataTableReader
        emp = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        If emp.Read Then
            Emp_Nombre = IIf(IsDBNull(emp.Item("nombre")), "", emp.Item("nombre"))
            Emp_Dir = IIf(IsDBNull(emp.Item("direccion")), "", emp.Item("direccion"))
        End If
    End Sub
    ''' <summary>
    ''' The worker thread runs on this separate instance, so the period, flags and title it reads
    ''' are the ones copied onto it below, not this instance's fields.
    ''' </summary>
    Private mCargarDatos As GraficosVentasXTipo
    Private mThreadCarga As Threading.Thread
    Private desde As Date
    Private hasta As Date
    Private anyo1 As Integer
    Private anyo2 As Integer
    Private mes1 As Integer
    Private mes2 As Integer
    Private listadoCompleto As Boolean
    Private titulo As String
    Private comparacion As Boolean = False
    Private empleadoActual As Empleado
    ''' <summary>
    ''' A _mes or _anyo2 of -1 means "whole year" or "no comparison year"; that same test is
    ''' repeated throughout the worker.
    ''' </summary>
    Public Sub MostrarReportXTipoVenta(ByVal _titulo As String, ByVal _anyo As Integer, ByVal _anyo2 As Integer, ByVal _mes As Integer, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New GraficosVentasXTipo(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.anyo1 = _anyo
        mCargarDatos.anyo2 = _anyo2
        mCargarDatos.mes1 = _mes
        ' With month 2, desde is the first of February and hasta is the first of March minus one
        ' day, so leap years need no special case; with -1 the range runs from January 1 to
        ' December 31.
        mCargarDatos.desde = New Date(_anyo, If(_mes > -1, _mes, 1), 1)
        mCargarDatos.hasta = mCargarDatos.desde.AddMonths(If(_mes > -1, 1, 12)).AddDays(-1)
        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        ' The thread target is bound to mCargarDatos, so the worker writes through that instance's
        ' own connections and fields.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXTipoVenta)
        mThreadCarga.Start()

        Dim fesp As frmEspera = New frmEspera(Principal.con, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        fesp.Show()
        Dim band As Boolean = True
        ' Polls IsAlive and pumps window messages with DoEvents until the worker finishes; the
        ' wait form is closed on the pass that first sees the thread dead, and the loop ends on
        ' that same pass.
        Do
            band = mThreadCarga.IsAlive
            Application.DoEvents()
            If band = False Then
                fesp.Cerrar()
            End If
        Loop While band

        fesp = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        ' Shown modally, so the chart form below is created only after this dialog returns.
        fesp.ShowDialog()
        Dim frmlist As frmGraficoEstadisticas
        frmlist = New frmGraficoEstadisticas
        ' A comparison year selects the bar-series report; a single period gets the pie chart.
        If _anyo2 > -1 Then
            frmlist.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreBarrasSeriesSinFechas.rdlc"
        Else
            frmlist.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreTarta.rdlc"
        End If

        frmlist.Show()

    End Sub

    Private Sub CrearListadoVentasXTipoVenta()
        Dim ventas As Data.DataTableReader
        Dim cadena As String = ""

        ' Clears earlier report data so only this run's rows reach the chart.
        bdInformes.GrabacionBD("Delete from informes")
        Dim tabla = New Data.DataTable
        ' Fill on the emptied table loads just the column schema, which NewRow needs; the command
        ' builder supplies the INSERT that Update uses at the end.
        Dim adaptador = New Data.OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb = New Data.OleDb.OleDbCommandBuilder(adaptador)
        adaptador.InsertCommand = cb.GetInsertCommand(True)
        adaptador.Fill(tabla)


        '-----------------        PRODUCTO DE TIPO DE VENTA         -----------------------
        '--servicios
        Dim drv = tabla.NewRow()
        ' Seeds a zero row per fixed category so each label exists in the data even when no sales
        ' of that type occurred.
        drv("numerico2") = 0
        drv("TEXTO4") = "Servicios"
        drv("texto5") = anyo1
        ' texto5 carries the series label: the bare year, or month name plus year when a month was
        ' chosen.
        If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1

        tabla.Rows.Add(drv)
        '--productos
        drv = tabla.NewRow()
        drv("numerico2") = 0
        drv("TEXTO4") = "Productos"
        drv("texto5") = anyo1
        If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1
        tabla.Rows.Add(drv)

        ' ESTETICA and CLINICAS add a Pack Servicios row, and SPA adds Pack Servicios and Pack
        ' Spa; any other program type adds no extra rows.
        Select Case Principal.tipo_programa
            Case "ESTETICA", "CLINICAS"
                '--paque servicio
                drv = tabla.NewRow()
                drv("numerico2") = 0
                drv("TEXTO4") = "Pack Servicios"
                drv("texto5") = anyo1
                If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1
                tabla.Rows.Add(drv)


            Case "SPA"
                '--paque servicio
                drv = tabla.NewRow()
                drv("numerico2") = 0
                drv("TEXTO4") = "Pack Servicios"
                drv("texto5") = anyo1
                If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1
                tabla.Rows.Add(drv)
                '--paque spa
                drv = tabla.NewRow()
                drv("numerico2") = 0
                drv("TEXTO4") = "Pack Spa"
                drv("texto5") = anyo1
                If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1
                tabla.Rows.Add(drv)

        End Select

        '-----------cabecera factura y detalle
        cadena = "Select sum(detalle_factura.precio) as totalVentas, detalle_factura.tipo_venta  " & _
                 " from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) " & _
                 " where year(cabecera_Factura.fechaventa) = " & anyo1
        ' The month filter is added only for a single-month period; otherwise the whole year is
        ' summed per sale type.
        If mes1 > -1 Then
            cadena = cadena & " and month(cabecera_Factura.fechaventa) = " & mes1
        End If
        cadena = cadena & " group by detalle_factura.tipo_venta"

        ventas = bd.ConsultaBD_DataTableReader(cadena)
        While ventas.Read
            drv = tabla.NewRow()
            drv("TEXTO4") = ventas.Item("tipo_venta")
            ' Rounds the sum to the configured number of decimals before it is stored in the
            ' numeric column.
            drv("numerico2") = FormatNumber(ventas.Item("totalventas"), Principal.numDecimales)
            drv("texto5") = anyo1
            If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            tabla.Rows.Add(drv)
        End While


        If anyo2 > -1 Then
            ' Reuses the same query for the comparison year by replacing the first year's text
            ' with the second's; the month filter and grouping are kept.
            cadena = cadena.Replace(anyo1, anyo2)
            ventas = bd.ConsultaBD_DataTableReader(cadena)
            While ventas.Read
                drv = tabla.NewRow()
                drv("TEXTO4") = ventas.Item("tipo_venta")
                drv("numerico2") = FormatNumber(ventas.Item("totalventas"), Principal.numDecimales)
                drv("texto5") = anyo2
                If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                tabla.Rows.Add(drv)
            End While
        End If


        ' The full listing also counts cancelled-invoice lines, but only from headers whose number
        ' is zero or negative or whose borrar flag is -1.
        If listadoCompleto = True Then
            '-----------cabecera factura anulaciones
            cadena = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, detalle_factura_anulaciones.tipo_venta  " & _
                     " from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) " & _
                     " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) " & _
                     "  and year(cabecera_factura_anulaciones.fechaventa) = " & anyo1
            If mes1 > -1 Then
                cadena = cadena & " and month(cabecera_factura_anulaciones.fechaventa) = " & mes1
            End If
            cadena = cadena & " group by detalle_factura_anulaciones.tipo_venta"
            ventas = bd.ConsultaBD_DataTableReader(cadena)
            While ventas.Read
                drv = tabla.NewRow()
                drv("TEXTO4") = ventas.Item("tipo_venta")
                drv("numerico2") = FormatNumber(ventas.Item("totalventas"), Principal.numDecimales)
                drv("texto5") = anyo1
                If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1
                tabla.Rows.Add(drv)
            End While

            If anyo2 > -1 Then
                cadena = cadena.Replace(anyo1, anyo2)
                ventas = bd.ConsultaBD_DataTableReader(cadena)
                While ventas.Read
                    drv = tabla.NewRow()
                    drv("TEXTO4") = ventas.Item("tipo_venta")
                    drv("numerico2") = FormatNumber(ventas.Item("totalventas"), Principal.numDecimales)
                    drv("texto5") = anyo2
                    If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                    tabla.Rows.Add(drv)
                End While
            End If
        End If


        '-----------cabecera abono
        cadena = "Select sum(detalle_abono.precio) as totalVentas, detalle_abono.tipo_venta  " & _
                 " from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) " & _
                 " where year(cabecera_abono.fechaventa) = " & anyo1
        If mes1 > -1 Then
            cadena = cadena & " and month(cabecera_abono.fechaventa) = " & mes1
        End If
        cadena = cadena & " group by detalle_abono.tipo_venta"
        ventas = bd.ConsultaBD_DataTableReader(cadena)
        While ventas.Read
            drv = tabla.NewRow()
            drv("TEXTO4") = ventas.Item("tipo_venta")
            ' Credit notes reduce sales, so the rounded total is negated: a sum of 150.456 with
            ' two decimals becomes -150.46.
            drv("numerico2") = -CDbl(FormatNumber(ventas.Item("totalventas"), Principal.numDecimales))
            drv("texto5") = anyo1
            If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            tabla.Rows.Add(drv)
        End While

        If anyo2 > -1 Then
            cadena = cadena.Replace(anyo1, anyo2)
            ventas = bd.ConsultaBD_DataTableReader(cadena)
            While ventas.Read
                drv = tabla.NewRow()
                drv("TEXTO4") = ventas.Item("tipo_venta")
                drv("numerico2") = -CDbl(FormatNumber(ventas.Item("totalventas"), Principal.numDecimales))
                drv("texto5") = anyo2
                If mes1 > -1 Then drv("texto5") = Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                tabla.Rows.Add(drv)
            End While
        End If

        ' Sends every row added above to the report database through the generated INSERT in one
        ' call.
        adaptador.Update(tabla)

        ' No WHERE clause, so every inserted row gets the company name and the period; quotes are
        ' doubled for the SQL literal, and dates are written in invariant month/day/year form
        ' between # signs.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "'," &
        "                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#," &
        "                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' Sets the report title and the axis captions on every row, with the title quotes escaped
        ' the same way as the company name.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Tipo de Venta', texto32= 'Importe'")

    End Sub


End Class
