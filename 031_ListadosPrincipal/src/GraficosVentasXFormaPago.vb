' Builds the data for a chart of sales totals per payment method and opens it in a report form.
' MostrarReportXFormasDePago copies the chosen year, optional month, optional second year and
' title into a fresh instance. It runs that instance's CrearListadoVentasXFormasdePago on a worker
' thread while the UI thread keeps pumping messages behind a wait form. The worker empties the
' informes table and reads invoices, optionally annulled invoices, credit notes and customer
' payments. It inserts one row per amount, then stamps every row with the company name, the date
' range and the titles before the chart form opens.
Imports UtilidadesNet.ConexionNet
Imports UtilidadesNet.ColorearNet
Imports UtilidadesNet.RedimensionarNet
Imports System.Data.OleDb

''' <summary>
''' Each instance holds the parameters of one listing run. The instance that shows the chart and the
''' instance that fills informes are different objects, so the worker reads only the fields set on
''' mCargarDatos.
''' </summary>
Public Class GraficosVentasXFormaPago
    ''' <summary>
    ''' Filled from the opciones table in the constructor and written into texto35 of every informes
    ''' row at the end of the worker run.
    ''' </summary>
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    ''' <summary>
    ''' Database wrapper for the sales data; all source queries and the payment-method name lookups
    ''' go through it.
    ''' </summary>
    Dim bd As New UtilidadesNet.ConexionNet(Principal.con)
    ''' <summary>
    ''' Separate wrapper for the informes database, used to clear the table and to write the header
    ''' fields after the rows are inserted.
    ''' </summary>
    Dim bdInformes As New UtilidadesNet.ConexionNet(Principal.conexionInformes)
    Dim migracion As Boolean

    '/////variables necesarias para la espera 
    Dim conexion As OleDbConnection
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As UtilidadesNet.ColorearNet
    Dim tamEspera As UtilidadesNet.RedimensionarNet
    Dim idiomaTrad As String

    ''' <summary>
    ''' Worker instance created on each call to MostrarReportXFormasDePago; its fields carry the
    ''' year, month and title into the thread.
    ''' </summary>
    Dim mCargarDatos As GraficosVentasXFormaPago
    Dim mThreadCarga As Threading.Thread
    ''' <summary>
    ''' Period bounds derived in MostrarReportXFormasDePago, used only for the fecha1 and fecha2
    ''' columns and not for filtering the queries.
    ''' </summary>
    Dim desde As Date
    Dim hasta As Date
    ''' <summary>
    ''' A value of -1 in anyo2 means no comparison year, and -1 in mes1 means the whole year rather
    ''' than one month.
    ''' </summary>
    Dim anyo1 As Integer
    Dim anyo2 As Integer
    Dim mes1 As Integer
    Dim mes2 As Integer
    Dim listadoCompleto As Boolean
    Dim titulo As String
    Dim comparacion As Boolean = False
    Dim empleadoSel As Empleado

    ''' <summary>
    ''' Stores the wait-form layout and language so the same values can be passed to a new worker
    ''' instance. It also reads the first opciones row; null columns become empty strings, and if
    ''' the table is empty the company fields stay "".
    ''' </summary>
    Public Sub New(_posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, ByVal _migracion As Boolean)
        migracion = _migracion
        conexion = Principal.con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = Principal.col
        tamEspera = Principal.tam
        idiomaTrad = _idiomaTrad


        '----------cargar datos opciones
        Dim dataR As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        ' Only the first row is used, so a second opciones row would be ignored.
        If dataR.Read() Then
            Emp_Nombre = IIf(IsDBNull(dataR.Item("nombre")), "", dataR.Item("nombre"))
            Emp_Dir = IIf(IsDBNull(dataR.Item("direccion")), "", dataR.Item("direccion"))

        End If
    End Sub
    ''' <summary>
    ''' Runs the whole listing synchronously from the caller's point of view. This method returns
    ''' only after the worker has finished and the modal wait dialog has closed, and the chart form
    ''' is already showing by then.
    ''' </summary>
    Public Sub MostrarReportXFormasDePago(_titulo As String, _anyo As Integer, _anyo2 As Integer, _mes As Integer, List_Completo As Boolean, tiendaSel As String)

        ' A new instance gives the thread its own fields and its own connection wrappers, so the
        ' caller's instance is not written to from the worker thread.
        mCargarDatos = New GraficosVentasXFormaPago(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.anyo1 = _anyo
        mCargarDatos.anyo2 = _anyo2
        mCargarDatos.mes1 = _mes
        ' With _mes = -1 the range starts on day 1 of January; otherwise it starts on day 1 of the
        ' chosen month.
        mCargarDatos.desde = New Date(_anyo, If(_mes > -1, _mes, 1), 1)
        ' Adding one month (or twelve) and stepping back one day gives the last day of the period.
        ' For example, _mes = 2 ends on the last day of February, whether that is 28 or 29, and
        ' _mes = -1 ends on 31 December.
        mCargarDatos.hasta = mCargarDatos.desde.AddMonths(If(_mes > -1, 1, 12)).AddDays(-1)

        mCargarDatos.listadoCompleto = List_Completo
        mCargarDatos.titulo = _titulo
        ' The thread runs the private method of mCargarDatos, not of Me, so all reads of anyo1,
        ' mes1, listadoCompleto and titulo inside it see the values just assigned.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXFormasdePago)
        ' //////////hilo para mostrar formulario de carga////////
        mThreadCarga.Start()
        ' The wait form is shown modelessly so that the polling loop below can keep running on the
        ' UI thread.
        Dim frmE As New frmEspera(Principal.con, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmE.Show()
        Dim i As Boolean = True
        ' Polls the worker and calls Application.DoEvents so the wait form keeps repainting. The
        ' loop runs once more after the thread ends, closing the form and then leaving because i
        ' is False.
        Do
            i = mThreadCarga.IsAlive
            Application.DoEvents()

            If i = False Then
                frmE.Cerrar()

            End If
        Loop While i
        ' A second wait form is built with its last argument True and shown modally, so the chart
        ' form below opens only after this dialog is closed.
        frmE = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)

        frmE.ShowDialog()

        Dim Frm As New frmGraficoEstadisticas
        ' The presence of a comparison year picks the embedded report. With two years the rows
        ' carry two period labels in texto5; with one year every row has the same label.
        If mCargarDatos.anyo2 > -1 Then
            Frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreBarrasSeriesSinFechas.rdlc"
        Else
            Frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreTarta.rdlc"

        End If

        Frm.Show()
    End Sub
    ''' <summary>
    ''' Worker body; it must run on mCargarDatos. It rebuilds informes from scratch. Each source
    ''' query runs for anyo1 and, when anyo2 &gt; -1, again for anyo2. Rows with payment code 3 are
    ''' split into two rows, one for the efectivo amount named after code 1 and one for the tarjeta
    ''' amount named after code 2. Every other code gives one row with the summed amount and its own
    ''' name.
    ''' </summary>
    Private Sub CrearListadoVentasXFormasdePago()

        Dim sqL As String = ""

        '/////////rellenar tabla informes
        bdInformes.GrabacionBD("Delete from informes")
        Dim Dr As DataTableReader

        ' The table was emptied just above, so Fill loads only the column layout of informes. New
        ' rows are then added locally and sent back in one Update call.
        Dim temporalTabla As New DataTable
        Dim temporalAdaptador As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim BC As New OleDbCommandBuilder(temporalAdaptador)
        ' The insert command is generated from the SELECT * schema, so every column of informes
        ' can be set on the new rows; columns not assigned here are sent as null.
        temporalAdaptador.InsertCommand = BC.GetInsertCommand(True)
        temporalAdaptador.Fill(temporalTabla)


        '///ventas

        sqL = "Select sum(detalle_factura.precio) as totalVentas, formapago.nombre, formapago.codigo, cabecera_factura.efectivo, cabecera_factura.tarjeta  " & _
            " from (detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) " & _
            "       inner join formapago on formapago.codigo = cabecera_factura.pago " & _
            "where year(cabecera_Factura.fechaventa) = " & Me.anyo1


        ' The month filter is appended before the GROUP BY clause; with mes1 = -1 the query covers
        ' the whole of anyo1.
        If Me.mes1 > -1 Then
            sqL = sqL & " and month(cabecera_Factura.fechaventa) = " & Me.mes1
        End If
        ' Grouping also by the invoice number returns one row per invoice. A single
        ' payment method can therefore add several rows to the table; they are not merged here.
        sqL = sqL & " group by formapago.nombre, formapago.codigo, cabecera_factura.efectivo, cabecera_factura.tarjeta, cabecera_factura.numero"

        ' Each result row is one invoice, so the same payment method usually yields several rows
        ' in temporalTabla.
        Dr = bd.ConsultaBD_DataTableReader(sqL)
        Dim FilaNueva As DataRow
        While Dr.Read
            FilaNueva = temporalTabla.NewRow
            ' For code 3 only the header's efectivo and tarjeta amounts are used; totalVentas from
            ' the detail lines is ignored for these rows.
            If Dr.Item("codigo") = 3 Then

                ' FormatNumber rounds to Principal.numDecimales and returns text, which is then
                ' stored into the numerico2 column.
                FilaNueva("numerico2") = FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    ' The label becomes the month name followed by the year when a single month
                    ' was chosen, otherwise just the year.
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
                ' The cash row is added here, inside the branch; the card row built next is added
                ' by the shared Add after the If.
                temporalTabla.Rows.Add(FilaNueva)
                FilaNueva = temporalTabla.NewRow
                FilaNueva("numerico2") = FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
            Else
                FilaNueva("numerico2") = FormatNumber(Dr.Item("totalVentas"), Principal.numDecimales)
                FilaNueva("texto4") = Dr.Item("nombre")
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
            End If

            temporalTabla.Rows.Add(FilaNueva)
        End While

        ' The comparison year reuses the same SQL text with only the year changed, so both periods
        ' share the month filter and grouping.
        If anyo2 > -1 Then
            ' String.Replace substitutes every occurrence of the digits of anyo1 in the query text
            ' with those of anyo2. For example, 2023 becomes 2024 inside the year() condition.
            sqL = sqL.Replace(anyo1, anyo2)
            Dr = bd.ConsultaBD_DataTableReader(sqL)
            While Dr.Read
                FilaNueva = temporalTabla.NewRow
                If Dr.Item("codigo") = 3 Then
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                    temporalTabla.Rows.Add(FilaNueva)
                    FilaNueva = temporalTabla.NewRow
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                Else
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("totalVentas"), Principal.numDecimales)
                    FilaNueva("texto4") = Dr.Item("nombre")
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                End If
                temporalTabla.Rows.Add(FilaNueva)

            End While
        End If


        ' si el listado es completo añadimos las facturas que estan en la tabla de anulaciones
        If Me.listadoCompleto Then
            ' Annulled invoices are read from their own header and detail tables. Only headers
            ' with numero <= 0 or borrar = -1 are counted, and they are added with positive
            ' amounts like ordinary sales.
            sqL = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, formapago.nombre," & _
                "formapago.codigo," & _
                " cabecera_factura_anulaciones.efectivo, cabecera_factura_anulaciones.tarjeta  " & _
            " from (detalle_Factura_anulaciones inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) " & _
                "       inner join formapago on formapago.codigo = cabecera_factura_anulaciones.pago " & _
            "where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 )  " & _
            " and year(cabecera_factura_anulaciones.fechaventa) = " & Me.anyo1


            If Me.mes1 > -1 Then
                sqL = sqL & " and month(cabecera_factura_anulaciones.fechaventa) = " & Me.mes1
            End If
            sqL = sqL & " group by formapago.nombre,formapago.codigo, cabecera_factura_anulaciones.efectivo, cabecera_factura_anulaciones.tarjeta, cabecera_factura_anulaciones.numero"

            ' These rows are labelled with the same period text as normal sales, so in the report
            ' they are not distinguishable from them.
            Dr = bd.ConsultaBD_DataTableReader(sqL)

            While Dr.Read
                FilaNueva = temporalTabla.NewRow
                If Dr.Item("codigo") = 3 Then

                    FilaNueva("numerico2") = FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                    FilaNueva("texto5") = Me.anyo1
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                    End If
                    temporalTabla.Rows.Add(FilaNueva)
                    FilaNueva = temporalTabla.NewRow
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                    FilaNueva("texto5") = Me.anyo1
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                    End If
                Else
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("totalVentas"), Principal.numDecimales)
                    FilaNueva("texto4") = Dr.Item("nombre")
                    FilaNueva("texto5") = Me.anyo1
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                    End If
                End If
                temporalTabla.Rows.Add(FilaNueva)
            End While


            If anyo2 > -1 Then
                sqL = sqL.Replace(anyo1, anyo2)
                Dr = bd.ConsultaBD_DataTableReader(sqL)
                While Dr.Read

                    FilaNueva = temporalTabla.NewRow
                    If Dr.Item("codigo") = 3 Then
                        FilaNueva("numerico2") = FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                        FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                        FilaNueva("texto5") = Me.anyo2
                        If Me.mes1 > -1 Then
                            FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                        End If
                        temporalTabla.Rows.Add(FilaNueva)
                        FilaNueva = temporalTabla.NewRow
                        FilaNueva("numerico2") = FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                        FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                        FilaNueva("texto5") = Me.anyo2
                        If Me.mes1 > -1 Then
                            FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                        End If
                    Else
                        FilaNueva("numerico2") = FormatNumber(Dr.Item("totalVentas"), Principal.numDecimales)
                        FilaNueva("texto4") = Dr.Item("nombre")
                        FilaNueva("texto5") = Me.anyo2
                        If Me.mes1 > -1 Then
                            FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                        End If
                    End If
                    temporalTabla.Rows.Add(FilaNueva)


                End While
            End If
        End If


        ' /////////ventas con abono
        sqL = "Select sum(detalle_abono.precio) as totalVentas, formapago.nombre, formapago.codigo, cabecera_abono.efectivo, cabecera_abono.tarjeta  " & _
            " from (detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) " & _
            "       inner join formapago on formapago.codigo = cabecera_abono.pago " & _
            "where year(cabecera_abono.fechaventa) = " & Me.anyo1


        If Me.mes1 > -1 Then
            sqL = sqL & " and month(cabecera_abono.fechaventa) = " & Me.mes1
        End If
        sqL = sqL & " group by formapago.nombre, formapago.codigo, cabecera_abono.efectivo, cabecera_abono.tarjeta, cabecera_abono.numero"

        ' Credit notes are grouped per credit-note number, giving one row per document as with
        ' invoices.
        Dr = bd.ConsultaBD_DataTableReader(sqL)
        While Dr.Read
            FilaNueva = temporalTabla.NewRow
            If Dr.Item("codigo") = 3 Then

                ' The unary minus turns the formatted text back into a number and negates it, so
                ' credit-note amounts are stored as negatives next to the positive sales rows.
                FilaNueva("numerico2") = -FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
                temporalTabla.Rows.Add(FilaNueva)
                FilaNueva = temporalTabla.NewRow
                FilaNueva("numerico2") = -FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
            Else
                ' The negation applies to both branches, so split cash and card amounts of code 3
                ' credit notes are negative too.
                FilaNueva("numerico2") = -FormatNumber(Dr.Item("totalVentas"), Principal.numDecimales)
                FilaNueva("texto4") = Dr.Item("nombre")
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
            End If

            temporalTabla.Rows.Add(FilaNueva)
        End While


        ' Same year substitution as above, applied to the credit-note query text.
        If anyo2 > -1 Then
            sqL = sqL.Replace(anyo1, anyo2)
            Dr = bd.ConsultaBD_DataTableReader(sqL)
            While Dr.Read
                FilaNueva = temporalTabla.NewRow
                If Dr.Item("codigo") = 3 Then
                    FilaNueva("numerico2") = -FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                    temporalTabla.Rows.Add(FilaNueva)
                    FilaNueva = temporalTabla.NewRow
                    FilaNueva("numerico2") = -FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                Else
                    FilaNueva("numerico2") = -FormatNumber(Dr.Item("totalVentas"), Principal.numDecimales)
                    FilaNueva("texto4") = Dr.Item("nombre")
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                End If
                temporalTabla.Rows.Add(FilaNueva)

            End While
        End If


        'Las ampliaciones de cliente
        sqL = "Select sum(importe) as valor,formapago.nombre, formapago.codigo,detalle_pago.efectivo,detalle_pago.tarjeta  " & _
            " from detalle_pago inner join formapago on detalle_pago.forma_pago = formapago.codigo " & _
            " where year(fecha) = " & Me.anyo1


        If Me.mes1 > -1 Then
            sqL = sqL & " and month(fecha) = " & Me.mes1
        End If
        sqL = sqL & " group by formapago.nombre, formapago.codigo,detalle_pago.efectivo,detalle_pago.tarjeta"

        ' Customer payments are grouped without a document number. Payments with the same method
        ' and the same efectivo and tarjeta values merge into one row, summed into valor.
        Dr = bd.ConsultaBD_DataTableReader(sqL)

        While Dr.Read
            FilaNueva = temporalTabla.NewRow

            ' For code 3 the efectivo and tarjeta columns of detalle_pago are used as they are;
            ' valor is ignored for that row.
            If Dr.Item("codigo") = 3 Then
                FilaNueva("numerico2") = FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
                temporalTabla.Rows.Add(FilaNueva)
                FilaNueva = temporalTabla.NewRow
                FilaNueva("numerico2") = FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
            Else
                ' The summed column is named valor here instead of totalVentas, so this branch
                ' reads a different field from the other blocks.
                FilaNueva("numerico2") = FormatNumber(Dr.Item("valor"), Principal.numDecimales)
                FilaNueva("texto4") = Dr.Item("nombre")
                FilaNueva("texto5") = Me.anyo1
                If Me.mes1 > -1 Then
                    FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo1
                End If
            End If
            temporalTabla.Rows.Add(FilaNueva)
        End While

        ' The comparison year again runs the identical query with only the year digits replaced.
        If anyo2 > -1 Then

            sqL = sqL.Replace(anyo1, anyo2)
            Dr = bd.ConsultaBD_DataTableReader(sqL)
            While Dr.Read
                FilaNueva = temporalTabla.NewRow

                If Dr.Item("codigo") = 3 Then
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("efectivo"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                    temporalTabla.Rows.Add(FilaNueva)
                    FilaNueva = temporalTabla.NewRow
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("tarjeta"), Principal.numDecimales)
                    FilaNueva("texto4") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                Else
                    FilaNueva("numerico2") = FormatNumber(Dr.Item("valor"), Principal.numDecimales)
                    FilaNueva("texto4") = Dr.Item("nombre")
                    FilaNueva("texto5") = Me.anyo2
                    If Me.mes1 > -1 Then
                        FilaNueva("texto5") = Principal.ObtenerNombreMesXNumero(Me.mes1) & " " & Me.anyo2
                    End If
                End If
                temporalTabla.Rows.Add(FilaNueva)
            End While
        End If


        '///guardar informe
        temporalAdaptador.Update(temporalTabla)

        ' Runs after temporalAdaptador.Update has inserted the rows, so this unfiltered UPDATE
        ' sets the company name and period on every row. Single quotes are doubled so the name
        ' stays inside its SQL string literal. The dates use MM/dd/yyyy with the invariant culture
        ' inside # delimiters, which keeps the month-first order regardless of the machine's
        ' regional settings.
        bdInformes.GrabacionBD("update informes set texto35= '" & Emp_Nombre.Replace("'", "''") & "', " & _
                               "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                               "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")

        ' A Nothing title is turned into an empty string before escaping. The other two columns
        ' get fixed labels, again on every row of informes.
        bdInformes.GrabacionBD("update informes set texto30= '" & If(titulo, "").Replace("'", "''") & "', texto31= 'Formas de Pago', texto32= 'Importe'")

    End Sub

End Class
