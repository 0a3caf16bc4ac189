' Builds a daily sales-totals report by reading invoice, receipt and credit-note headers from the
' main database and writing one row per day and payment type into the informes table of the
' reports database. Each public listing method copies the period and shop onto a fresh Ventas
' instance and runs that instance's parameterless overload on a worker thread. It keeps a wait
' form responsive with DoEvents until the thread ends. The constructors pick the date literal
' format from the connection string and load the company name, address, regional flag and
' migration date that the report and period logic use.
Imports UtilidadesNet
Imports System.Data.OleDb

Partial Public Class Ventas

    ''' <summary>
    ''' Main database that every sales query reads; also decides formatoFecha through its connection
    ''' string.
    ''' </summary>
    Private bd As ConexionNet
    ''' <summary>
    ''' Reports database whose informes table is emptied, refilled and labelled on each run.
    ''' </summary>
    Private bdInformes As ConexionNet

    Private tiendaSel As String
    Private tituloListado As String
    Private campoOrden As String
    Private soloEmail As Boolean
    Private campoFiltro As String
    Private codigoFiltro As Long
    Private BajoMinimo As Boolean
    Private tipoProd As String
    Private cumpleaños As Boolean
    Private sqlInfo As String
    Private FormatoTicket As Boolean
    ''' <summary>
    ''' Inclusive bounds of the listed period, used in every BETWEEN filter and copied onto the
    ''' worker instance before its thread starts.
    ''' </summary>
    Private desde As Date
    Private hasta As Date
    ''' <summary>
    ''' Only meaningful when HaMigrado is True; parsed in the constructor from relaciones_fijas.
    ''' </summary>
    Private fechaMigracion As Date
    ''' <summary>
    ''' Set only when the FechaMigracion entry exists and is not empty, so callers can tell a real
    ''' migration date from the default Date value.
    ''' </summary>
    Private HaMigrado As Boolean = False
    Private SinVentas As Boolean = False
    Private colorEspera As ColorearNet
    Private tamEspera As RedimensionarNet
    Private idiomaTrad As String
    Private codEmpleado As Long
    Private nomEmpleado As String
    Private nombreEmpleado As String
    Private codCliente As Long
    Private nombreCliente As String
    Private totalizado As Boolean
    Dim X_Empleado As Boolean
    Dim X_Zona As Boolean
    Dim codProveedor As Long
    Dim numVentas As Long

    ''' <summary>
    ''' Worker instance whose own desde, hasta and tiendaSel drive the thread, so the thread works
    ''' on its own copy of the period fields.
    ''' </summary>
    Dim mCargarDatos As Ventas
    Dim mThreadCarga As Threading.Thread

    ''' <summary>
    ''' Date pattern placed between # in the sales queries; switched to yyyyMMdd when the connection
    ''' looks like a server connection.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"
    Dim bdAzure As Boolean = False
    Dim ChilePeru As Boolean = False

    Dim tipoventa As String

    ''' <summary>
    ''' Light constructor: stores the two connections and sets the date format, without loading
    ''' company data, regional flag or migration date.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _bdInformes As ConexionNet)
        bd = _bd
        bdInformes = _bdInformes

        ' A connection string containing "tcp:" or "server" (case ignored) marks a server
        ' database, whose date literals are written yyyyMMdd instead of MM/dd/yyyy.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server") Then
            bdAzure = True
            formatoFecha = "yyyyMMdd"
        End If

    End Sub
    ''' <summary>
    ''' Full constructor used for worker instances; it runs three lookups on bd in order: company
    ''' name and address, the regional flag, and the migration date.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, _bdInformes As ConexionNet, _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)
        bd = _bd
        bdInformes = _bdInformes
        conexionInformes = bdInformes._conexion
        tipo_programa = _tipo_programa
        migracion = _migracion
        posicionEspera = New Point(0, 0)
        tamañoEspera = New Size(0, 0)
        colorEspera = _colorEspera
        tamEspera = _tamEspera

        idiomaTrad = _idiomaTrad

        ' Only the first row of opciones is read; a null name or address becomes an empty string
        ' so later Replace calls have a value to work on.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion from opciones")
        If dt.Read Then
            Emp_Nombre = IIf(IsDBNull(dt("nombre")), "", dt("nombre"))
            Emp_Dir = IIf(IsDBNull(dt("direccion")), "", dt("direccion"))
        End If
        dt.Close()

        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server") Then
            bdAzure = True
            formatoFecha = "yyyyMMdd"
        End If

        ' Needs bd already set, since it queries ConfigurationRegional through it; any error there
        ' yields False.
        ChilePeru = EsChilePeru()

        dt = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If dt.Read Then
            If IsDBNull(dt("datoa")) = False Then
                If dt("datoa").ToString.Length > 0 Then
                    ' The stored text must be exactly day/month/year; ParseExact throws on any
                    ' other layout, and the invariant culture keeps the parse independent of the
                    ' machine's regional settings.
                    fechaMigracion = Date.ParseExact(dt("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    HaMigrado = True
                End If
            End If
        End If
        dt.Close()
    End Sub
    ''' <summary>The end of the period that the sales of before the migration cover: the period's end, but no later
    ''' than three months before the migration.</summary>
    Private Function FinTramoMigrado() As Date
        Dim corte As Date = fechaMigracion.AddMonths(-3)
        ' The cut is three months before the migration, so when hasta lies less than three months
        ' before the migration date, the cut, not hasta, is returned.
        Return If(hasta < corte, hasta, corte)
    End Function
    ''' <summary>
    ''' Reads only the first ConfiguracionRegional row and returns True when its name is CHILE or
    ''' PERU in any letter case; a null name gives False.
    ''' </summary>
    Private Function EsChilePeru() As Boolean
        ' Any runtime error in the query or the comparison jumps to Fallo and the function returns
        ' False.
        On Error GoTo Fallo

        Dim out As Boolean
        Dim chile As Boolean = False
        Dim consulta As String
        Dim dt As DataTableReader

        consulta = "Select bandera,nombre from ConfiguracionRegional"
        dt = bd.ConsultaBD_DataTableReader(consulta)

        If dt.Read Then
            If IsDBNull(dt("nombre")) = False Then
                If UCase(dt("nombre")) = "CHILE" Or UCase(dt("nombre")) = "PERU" Then
                    chile = True
                End If
            End If
        End If
        On Error GoTo 0
        Return chile
Fallo:
        Return False
    End Function
    ''' <summary>
    ''' Runs the listing on a separate Ventas instance and thread, and only returns once that thread
    ''' has finished.
    ''' </summary>
    Sub CrearListadoVentasTotaleXDia(_desde As Date, _hasta As Date)
        ' A new instance built with migracion False, so its constructor reloads company data and
        ' the date format from bd before the worker uses them.
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)

        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        ' AddressOf resolves to the parameterless overload because Thread needs a delegate with no
        ' arguments.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasTotaleXDia)
        mThreadCarga.Start()

        Dim frm As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        frm.Show()

        Dim ejecucion As Boolean = True
        ' Polls the thread, pumping Windows messages each turn so the wait form keeps painting;
        ' the form is closed on the pass where the thread is found finished, and the loop then
        ' exits.
        Do
            ejecucion = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If ejecucion = False Then
                frm.Cerrar()
            End If
        Loop Until ejecucion = False
    End Sub

    ''' <summary>
    ''' Worker body: clears informes, adds rows from the three header tables grouped by day, payment
    ''' code, tax-included flag and payment name, saves them in one Update, then stamps the header
    ''' fields on every row.
    ''' </summary>
    Private Sub CrearListadoVentasTotaleXDia()
        Dim consulta As String = ""
        Dim dt As DataTableReader

        Dim importeVenta As Double = 0
        Dim numVentas As Long = 0
        Dim baseImponible21 As Double = 0
        Dim baseImponible10 As Double = 0
        Dim baseImponible4 As Double = 0
        Dim cuota21 As Double = 0
        Dim cuota10 As Double = 0
        Dim cuota4 As Double = 0
        Dim contador As Double = 0
        Dim contado As Double = 0

        ' Emptying informes first means the later UPDATE statements, which have no WHERE clause,
        ' only touch rows from this run.
        bdInformes.GrabacionBD("Delete * from informes")

        Dim dta As DataTable = New DataTable
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        ' Passing True makes the generated INSERT use column names as parameter names; the insert
        ' is built before Fill so the adapter can save the rows added below.
        da.InsertCommand = cb.GetInsertCommand(True)

        ' The table was just emptied, so Fill only brings the informes column layout into dta,
        ' with no rows.
        da.Fill(dta)

        consulta = "SELECT count(Cabecera_Factura.Numero) as contador, " &
                            "       Cabecera_Factura.FechaVenta, " &
                            "        Cabecera_Factura.Pago, " &
                            " cabecera_factura.impuestoincluido, " &
                            "        sum(Cabecera_Factura.Total) as ImporteVenta, " &
                            "       sum(cabecera_factura.efectivo) AS importeVentaEfectivo, " &
                            "        sum(cabecera_factura.tarjeta) AS importeVentaTarjeta, " &
                            "        sum(cabecera_factura.recargo) AS importeRecargo, " &
                            "        sum(cabecera_factura.descuento) AS importeDescuento, " &
                            "        sum(cabecera_factura.impuesto) AS importeImpuesto, " &
                            "       FormaPago.Nombre AS nomFPago  " &
                            " FROM (Cabecera_Factura left JOIN FormaPago ON Cabecera_Factura.Pago = FormaPago.Codigo) " &
                            " WHERE fechaventa between #" + Format(desde, formatoFecha) + "# and #" + Format(hasta, formatoFecha) + "# " &
                            " GROUP BY  Cabecera_Factura.FechaVenta, Cabecera_Factura.Pago,cabecera_factura.impuestoincluido,  FormaPago.Nombre"

        ' BETWEEN includes both ends, so sales on desde and on hasta are both counted.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            ' Payment code 1 splits the group into a Contado row from the cash sum and a Tarjeta
            ' row from the card sum; both rows carry the same group count in texto10.
            If dt("pago") = 1 Then
                Dim fila As DataRow = dta.NewRow
                fila = dta.NewRow
                fila.Item("Fecha3") = dt("fechaventa")
                fila.Item("texto10") = dt("contador")
                fila.Item("texto4") = "Contado"
                fila.Item("numerico1") = dt("importeVentaEfectivo")
                ' When tax is not included it is added on top. Example: cash 100, surcharge 5,
                ' discount 10, tax 21 gives 116; with tax included it gives 95.
                If dt("impuestoIncluido") = False Then
                    fila.Item("numerico1") =
                        dt("importeVentaEfectivo") + dt("importeRecargo") - dt("importeDescuento") + dt("importeImpuesto")
                Else
                    fila.Item("numerico1") =
                        dt("importeVentaEfectivo") + dt("importeRecargo") - dt("importeDescuento")
                End If
                dta.Rows.Add(fila)

                ' The card row takes the card sum as it stands; surcharge, discount and tax are
                ' applied only to the cash row.
                Dim fila1 As DataRow = dta.NewRow
                fila1 = dta.NewRow
                fila1.Item("Fecha3") = dt("fechaventa")
                fila1.Item("texto10") = dt("contador")
                fila1.Item("texto4") = "Tarjeta"
                If dt("impuestoIncluido") = False Then
                    fila1.Item("numerico1") = dt("importeVentaTarjeta")
                Else
                    fila1.Item("numerico1") = dt("importeVentaTarjeta")
                End If
                dta.Rows.Add(fila1)
            Else
                ' Any other payment code gives one row labelled with the payment name from
                ' FormaPago and the group's total adjusted the same way as the cash row.
                Dim filae As DataRow = dta.NewRow
                filae("Fecha3") = dt("fechaventa")
                filae("texto10") = dt("contador")
                filae("texto4") = dt("nomFPago")
                If dt("impuestoIncluido") = False Then
                    filae("numerico1") = dt("importeVenta") + dt("importeRecargo") - dt("importeDescuento") + dt("importeImpuesto")
                Else
                    filae("numerico1") = dt("importeVenta") + dt("importeRecargo") - dt("importeDescuento")
                End If
                dta.Rows.Add(filae)
            End If
        End While
        consulta = "SELECT count(cabecera_boleta.Numero) as contador, " &
                            "       cabecera_boleta.FechaVenta, " &
                            "        cabecera_boleta.Pago, " &
                            " cabecera_boleta.impuestoincluido, " &
                            "        sum(cabecera_boleta.Total) as ImporteVenta, " &
                            "       sum(cabecera_boleta.efectivo) AS importeVentaEfectivo, " &
                            "        sum(cabecera_boleta.tarjeta) AS importeVentaTarjeta, " &
                            "        sum(cabecera_boleta.recargo) AS importeRecargo, " &
                            "        sum(cabecera_boleta.descuento) AS importeDescuento, " &
                            "        sum(cabecera_boleta.impuesto) AS importeImpuesto, " &
                            "       FormaPago.Nombre AS nomFPago  " &
                            " FROM (cabecera_boleta left JOIN FormaPago ON cabecera_boleta.Pago = FormaPago.Codigo) " &
                            " WHERE fechaventa between #" + Format(desde, formatoFecha) + "# and #" + Format(hasta, formatoFecha) + "# " &
                            " GROUP BY  cabecera_boleta.FechaVenta, cabecera_boleta.Pago,cabecera_boleta.impuestoincluido,  FormaPago.Nombre"

        ' Same grouping over cabecera_boleta, with rows added to the same dta after the invoice
        ' rows.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            If dt("pago") = 1 Then
                Dim fila As DataRow = dta.NewRow
                fila = dta.NewRow
                fila.Item("Fecha3") = dt("fechaventa")
                fila.Item("texto10") = dt("contador")
                fila.Item("texto4") = "Contado"
                fila.Item("numerico1") = dt("importeVentaEfectivo")
                ' The Contado row is added before its adjustment below; since fila still refers to
                ' that same row in dta, the assignments to fila further down change the stored
                ' amount.
                dta.Rows.Add(fila)

                Dim fila_1 As DataRow = dta.NewRow
                fila_1 = dta.NewRow
                fila_1.Item("Fecha3") = dt("fechaventa")
                fila_1.Item("texto10") = dt("contador")
                ' Adjusts the already added Contado row (fila); the Tarjeta row (fila_1) keeps
                ' only the card sum.
                If dt("impuestoIncluido") = False Then
                    fila.Item("numerico1") =
                        dt("importeVentaEfectivo") + dt("importeRecargo") - dt("importeDescuento") + dt("importeImpuesto")
                Else
                    fila.Item("numerico1") =
                        dt("importeVentaEfectivo") + dt("importeRecargo") - dt("importeDescuento")
                End If
                fila_1.Item("texto4") = "Tarjeta"
                If dt("impuestoIncluido") = False Then
                    fila_1.Item("numerico1") = dt("importeVentaTarjeta")
                Else
                    fila_1.Item("numerico1") = dt("importeVentaTarjeta")
                End If
                dta.Rows.Add(fila_1)
            Else
                Dim filae As DataRow = dta.NewRow
                filae("Fecha3") = dt("fechaventa")
                filae("texto10") = dt("contador")
                filae("texto4") = dt("nomFPago")
                If dt("impuestoIncluido") = False Then
                    filae.Item("numerico1") =
                        dt("importeVenta") + dt("importeRecargo") - dt("importeDescuento") + dt("importeImpuesto")
                Else
                    filae.Item("numerico1") =
                        dt("importeVenta") + dt("importeRecargo") - dt("importeDescuento")
                End If

                dta.Rows.Add(filae)
            End If
        End While

        ' Credit notes use the same grouping; their amounts are sign-checked on ImporteVenta
        ' before the rows are built.
        consulta = "SELECT count(cabecera_abono.Numero) as contador, " &
                            "  cabecera_abono.FechaVenta, " &
                            "  cabecera_abono.Pago, " &
                            " cabecera_abono.impuestoincluido, " &
                            "        sum(cabecera_abono.Total) as ImporteVenta, " &
                            "        sum(cabecera_abono.efectivo) AS importeVentaEfectivo, " &
                            "        sum(cabecera_abono.tarjeta) AS importeVentaTarjeta, " &
                            "        sum(cabecera_abono.recargo) AS importeRecargo, " &
                            "        sum(cabecera_abono.descuento) AS importeDescuento, " &
                            "        sum(cabecera_abono.impuesto) AS importeImpuesto, " &
                            "        FormaPago.Nombre AS nomFPago  " &
                            " FROM (cabecera_abono left JOIN FormaPago ON cabecera_abono.Pago = FormaPago.Codigo) " &
                            " WHERE fechaventa between #" + Format(desde, formatoFecha) + "# and #" + Format(hasta, formatoFecha) + "# " &
                            " GROUP BY  cabecera_abono.FechaVenta, cabecera_abono.Pago,cabecera_abono.impuestoincluido,  FormaPago.Nombre"

        dt = bd.ConsultaBD_DataTableReader(consulta)
        While dt.Read
            If dt("pago") = 1 Then
                Dim fila As DataRow = dta.NewRow
                fila = dta.NewRow
                fila.Item("Fecha3") = dt("fechaventa")
                fila.Item("texto10") = dt("contador")
                fila.Item("texto4") = "Contado"
                ' A group whose total is zero or below takes the negated values, so the cash row
                ' shows the negation of the adjusted cash sum.
                If dt("importeVenta") > 0 Then
                    fila.Item("numerico1") = dt("importeVentaEfectivo")
                Else
                    fila.Item("numerico1") = -dt("importeVentaEfectivo")
                End If

                If dt("importeVenta") > 0 Then
                    If dt("impuestoIncluido") = False Then
                        fila.Item("numerico1") =
                            dt("importeVentaEfectivo") + dt("importeRecargo") - dt("importeDescuento") + dt("importeImpuesto")
                    Else
                        fila.Item("numerico1") =
                            dt("importeVentaEfectivo") + dt("importeRecargo") - dt("importeDescuento")
                    End If
                Else
                    ' Negates the whole positive formula. Example: cash 50, surcharge 5, discount
                    ' 10, tax 21 with tax not included gives -(50+5-10+21) = -66.
                    If dt("impuestoIncluido") = False Then
                        fila.Item("numerico1") =
                            -dt("importeVentaEfectivo") - dt("importeRecargo") + dt("importeDescuento") - dt("importeImpuesto")
                    Else
                        fila.Item("numerico1") =
                            -dt("importeVentaEfectivo") - dt("importeRecargo") + dt("importeDescuento")
                    End If
                End If

                dta.Rows.Add(fila)

                Dim fila_1 As DataRow = dta.NewRow
                fila_1 = dta.NewRow
                fila_1.Item("Fecha3") = dt("fechaventa")
                fila_1.Item("texto10") = dt("contador")
                fila_1.Item("texto4") = "Tarjeta"
                ' Card amounts follow the same sign rule and, as for sales, take no surcharge,
                ' discount or tax.
                If dt("importeVenta") > 0 Then
                    If dt("impuestoIncluido") = False Then
                        fila_1.Item("numerico1") = dt("importeVentaTarjeta")
                    Else
                        fila_1.Item("numerico1") = dt("importeVentaTarjeta")
                    End If
                Else
                    If dt("impuestoIncluido") = False Then
                        fila_1.Item("numerico1") = -dt("importeVentaTarjeta")
                    Else
                        fila_1.Item("numerico1") = -dt("importeVentaTarjeta")
                    End If
                End If
                dta.Rows.Add(fila_1)
            Else
                Dim filae As DataRow = dta.NewRow
                filae("Fecha3") = dt("fechaventa")
                filae("texto10") = dt("contador")
                filae("texto4") = dt("nomFPago")
                ' For other payment codes a positive total gets the sales formula; otherwise the
                ' total is kept and the adjustments are reversed around it.
                If dt("importeVenta") > 0 Then
                    If dt("impuestoIncluido") = False Then
                        filae("numerico1") =
                            dt("importeVenta") + dt("importeRecargo") - dt("importeDescuento") + dt("importeImpuesto")
                    Else
                        filae("numerico1") =
                            dt("importeVenta") + dt("importeRecargo") - dt("importeDescuento")
                    End If
                Else
                    ' Example: total -100, surcharge 5, discount 10, tax 21, tax not included
                    ' gives -100-5+10-21 = -116.
                    If dt("impuestoIncluido") = False Then
                        filae("numerico1") =
                            dt("importeVenta") - dt("importeRecargo") + dt("importeDescuento") - dt("importeImpuesto")
                    Else
                        filae("numerico1") =
                            dt("importeVenta") - dt("importeRecargo") + dt("importeDescuento")
                    End If
                End If

                dta.Rows.Add(filae)
            End If
        End While

        ' Inserts every row added to dta in one pass through the INSERT built earlier.
        da.Update(dta)
        ' Single quotes are doubled so that a company name or address containing an apostrophe
        ' stays inside the SQL string literal. fecha1 and fecha2 are written month/day/year, the
        ' order Access reads between #.
        bdInformes.GrabacionBD("update informes set texto35= '" + Replace(Emp_Nombre, "'", "''") + "', " &
                                    "                    TEXTO34= '" + Replace(Emp_Dir, "'", "''") + "', " &
                                    "                    fecha1= #" + desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) + "#, " &
                                    "                    fecha2= #" + hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) + "#")
        ' These labels use ToShortDateString, which follows the current culture, while fecha1 and
        ' fecha2 above use a fixed month/day/year format.
        bdInformes.GrabacionBD("update informes set texto14='Desde " + desde.ToShortDateString + "'")
        bdInformes.GrabacionBD("update informes set texto15='Hasta " + hasta.ToShortDateString + "'")
        bdInformes.GrabacionBD("update informes set texto16='Cantidad'")
        bdInformes.GrabacionBD("update informes set texto17='Ventas Totales x Día'")

    End Sub

    ''' <summary>
    ''' Same thread and wait-form pattern as CrearListadoVentasTotaleXDia, but the worker instance
    ''' runs the parameterless CrearListadoVentasTotaleXDiaDesglose.
    ''' </summary>
    Sub CrearListadoVentasTotaleXDiaDesglose(_desde As Date, _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)

        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        ' As above, AddressOf picks the parameterless overload to match the Thread delegate.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasTotaleXDiaDesglose)
        mThreadCarga.Start()

        Dim frm As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        frm.Show()

        Dim ejecucion As Boolean = True
        ' Keeps the UI responsive while waiting; the method returns only after the worker thread
        ' has ended and the wait form is closed.
        Do
            ejecucion = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If ejecucion = False Then
                frm.Cerrar()
            End If
        Loop Until ejecucion = False
    End Sub

End Class
