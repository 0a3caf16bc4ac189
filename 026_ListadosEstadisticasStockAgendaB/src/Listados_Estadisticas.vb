' Builds the data for the discount, expense and hourly-occupation reports. Each public method
' makes a second instance of the class, copies its filters into that instance's fields, and runs
' the matching parameterless overload on a background thread while a wait form is shown. That
' worker empties informes and may first run the Listados_Caja_Ventas_Tpv loader for dates up to
' the migration date. It then inserts the source rows through an OleDb adapter and stamps every
' row with company data and the date range. When the thread ends, MostrarReport opens the named
' RDLC or a no-data notice.
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb

Partial Public Class Listados_Estadisticas

    ''' <summary>
    ''' Company name, address and tax ID come from the first row of opciones in the constructor.
    ''' Each is left empty when its column is null or the table has no rows.
    ''' </summary>
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim Emp_Cif As String = ""
    ''' <summary>
    ''' The tax ID and address joined by " -  ". The loaders write this text into TEXTO34 of every
    ''' informes row.
    ''' </summary>
    Public espacio As String = ""

    ''' <summary>
    ''' The connection to the database that holds the informes table. The insert adapter and the
    ''' report form both use it.
    ''' </summary>
    Dim conexionInformes As OleDb.OleDbConnection

    ''' <summary>
    ''' DataConnection reads the source sales and expenses, while bdInformes runs the delete and
    ''' update statements on informes.
    ''' </summary>
    Dim DataConnection As Utilidades.ConexionBD
    Dim bdInformes As Utilidades.ConexionBD
    Dim tipo_Programa As String
    Dim migracion As Boolean

    Dim conexion As OleDb.OleDbConnection
    ''' <summary>
    ''' The position and size of the area the wait form covers. MostrarReport centres the no-data
    ''' notice inside this area.
    ''' </summary>
    Dim posicionEspera As Point
    Dim tamañoEspera As Size

    Dim colorEspera As Utilidades.Colorear
    Dim tamEspera As Utilidades.Redimensionar
    Dim idiomaTrad As String
    ''' <summary>
    ''' Filter codes where -1 means no filter. In this class only codEmpleado and nomEmpleado are
    ''' ever set.
    ''' </summary>
    Dim codProveedor As Long = -1
    Dim codSeccion As Long = -1
    Dim codAutor As Long = -1
    Dim codEmpleado As Long = -1
    Dim nomEmpleado As String = ""
    Dim nomlistado As String = ""
    Dim codMarca As Long = -1

    Dim codTaller As Long = -1
    ''' <summary>
    ''' The worker instance created for each listing. The thread runs its private overload, so
    ''' filters must be set on this object, not on the caller.
    ''' </summary>
    Dim mCargarDatos As Listados_Estadisticas
    Dim mThreadCarga As Threading.Thread
    Dim tiendaSel As String
    Dim desde As Date
    Dim hasta As Date
    Dim list_completo As Boolean
    ''' <summary>
    ''' The date literal format used in source queries. The constructor switches it to yyyyMMdd when
    ''' the connection string names a server.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"
    Dim bdAzure As Boolean = False
    ''' <summary>
    ''' Set only for a TPV program whose connection string lacks "-bak" and whose relaciones_fijas
    ''' holds a non-empty FechaMigracion. While HaMigrado is False the legacy loader is skipped.
    ''' </summary>
    Dim fechaMigracion As Date
    Dim HaMigrado As Boolean = False
    ''' <summary>
    ''' Read from opciones.IVA. A null value yields the string "true", which becomes True on
    ''' assignment.
    ''' </summary>
    Public impuestoincluido As Boolean = True
    Public FacturacionSuperior As Double = 0
    Dim anyo1 As Integer
    Dim anyo2 As Integer
    Dim Month1 As Integer
    Dim Month2 As Integer
    Dim titulo As String

    Sub New(ByVal _conexion As OleDb.OleDbConnection, ByVal _conexionInformes As OleDb.OleDbConnection, ByVal _posicionEspera As Point, ByVal _tamañoEspera As System.Drawing.Size, ByVal _colorEspera As Utilidades.Colorear, ByVal _tamEspera As Utilidades.Redimensionar, ByVal _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean)
        DataConnection = New Utilidades.ConexionBD(_conexion)
        bdInformes = New Utilidades.ConexionBD(_conexionInformes)
        conexionInformes = _conexionInformes
        tipo_Programa = _tipo_programa
        migracion = _migracion
        conexion = _conexion
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = _colorEspera
        tamEspera = _tamEspera
        idiomaTrad = _idiomaTrad
        Dim dr As DataTableReader
        dr = DataConnection.ConsultaBD_DataTableReader("Select nombre, direccion, cif, modulofacturas, iva from opciones")
        If dr.Read Then
            Emp_Nombre = IIf(IsDBNull(dr("nombre")), "", dr("nombre"))
            Emp_Dir = IIf(IsDBNull(dr("direccion")), "", dr("direccion"))
            Emp_Cif = IIf(IsDBNull(dr("cif")), "", dr("cif"))
            impuestoincluido = IIf(IsDBNull(dr("IVA")), "true", dr("IVA"))

        End If

        espacio = Emp_Cif + " -  " + Emp_Dir

        ' A connection string containing "tcp:" or "server=" in any case marks a server database,
        ' which then gets yyyyMMdd date literals.
        If LCase(DataConnection._conexion.ConnectionString).Contains("tcp:") Or LCase(DataConnection._conexion.ConnectionString).Contains("server=") Then
            bdAzure = True
            formatoFecha = "yyyyMMdd"

        End If

        If tipo_Programa = "TPV" Then
            ' A "-bak" connection never reads the migration date, so HaMigrado stays False.
            If Not LCase(DataConnection._conexion.ConnectionString).Contains("-bak") Then
                dr = DataConnection.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
                If dr.Read Then
                    If Not IsDBNull(dr("datoa")) Then
                        If dr("datoa").ToString.Length > 0 Then
                            ' The date is stored as day/month/year text and parsed with the
                            ' invariant culture, so regional settings do not change it. A value in
                            ' another layout throws here.
                            fechaMigracion = Date.ParseExact(dr("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                            HaMigrado = True
                        End If

                    End If
                End If
                dr.Close()
            End If
        End If

    End Sub


    Private Sub MostrarReport(ByVal rpt As String)
        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        ' The wait form is modal, so the data check only runs after it closes.
        frm.ShowDialog()
        ' The report form opens only when HayDatos reports data for bdInformes. Otherwise a
        ' centred notice is shown instead.
        If HayDatos(bdInformes) Then
            Dim frmRep As New frmGrafico(conexionInformes)

            Dim ruta As String
            ruta = rpt
            ' rpt must be the full embedded resource name of an RDLC, as each listing method
            ' passes it.
            frmRep.ReportViewer1.LocalReport.ReportEmbeddedResource = ruta
            frmRep.Show()
        Else
            Dim frmNo As New frmNoHayDatos
            ' Centres the notice over the wait area. For example, X=100, Width=800 and a notice
            ' Width of 300 give Left = 100 + (400 − 150) = 350.
            frmNo.Top = posicionEspera.Y + (tamañoEspera.Height / 2 - frmNo.Height / 2)
            frmNo.Left = posicionEspera.X + (tamañoEspera.Width / 2 - frmNo.Width / 2)
            frmNo.BackColor = colorEspera.ObtenercolorHijo
            frmNo.Show()
        End If
    End Sub

    Sub CrearListadoDescuentosRealizados(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        ' Running the constructor again makes the worker reread opciones and the migration date on
        ' its own.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde

        mCargarDatos.hasta = hasta
        mCargarDatos.list_completo = List_Completo
        ' AddressOf picks the parameterless overload because it matches the ThreadStart signature.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoDescuentosRealizados)
        mThreadCarga.Start()
        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        frm.Show()
        Dim vivo As Boolean = True

        ' The loop polls IsAlive and calls DoEvents so the UI and wait form keep responding. It
        ' closes the wait form on the same pass the thread is found finished, then exits.
        While vivo = True
            vivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If vivo = False Then
                frm.Cerrar()
            End If
        End While

        ' The report is shown only after the worker has finished filling informes.
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.DescuentosRealizados.rdlc")
    End Sub

    Private Sub CrearListadoDescuentosRealizados()

        ' Clearing informes first keeps rows from an earlier listing out of this one.
        bdInformes.GrabacionBD("Delete * from informes")
        Dim sql As String
        Dim dr As DataTableReader
        Dim tInformes As DataTable
        Dim da As OleDbDataAdapter
        Dim builder As OleDbCommandBuilder

        If HaMigrado Then
            ' The legacy loader runs only when the range starts on or before the migration date.
            ' It still gets the full desde–hasta range.
            If desde <= fechaMigracion Then
                Dim Cargar As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, desde, hasta, list_completo, tiendaSel, -1)

                If Cargar.continuar Then Cargar.CrearListadoDescuentosRealizados()
            End If
        End If

        tInformes = New DataTable
        ' The table is filled after the legacy step, so rows already in informes arrive Unchanged.
        ' da.Update then inserts only the rows added below.
        da = New OleDbDataAdapter("Select * from informes", conexionInformes)
        builder = New OleDbCommandBuilder(da)
        ' GetInsertCommand(True) names its parameters after the columns. Only an insert command is
        ' needed because rows are only ever added.
        da.InsertCommand = builder.GetInsertCommand(True)
        da.Fill(tInformes)


        Dim fila As DataRow

        'selecciono las ventas del tpv
        sql = "Select detalle_factura.*,        cabecera_factura.impuestoincluido,        cabecera_Factura.fechaventa   from detalle_factura inner join cabecera_factura on detalle_factura.num_factura=cabecera_factura.numero where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#   and detalle_factura.descuento>0"
        ' The query keeps sale lines with descuento > 0 inside the date range. The shop LIKE has
        ' only a leading %, so it matches shop names that end with tiendaSel, on both the line and
        ' its header.
        If tiendaSel <> "" Then
            sql = sql & " and detalle_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and cabecera_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If
        sql = sql & " order by detalle_factura.num_factura"
        dr = DataConnection.ConsultaBD_DataTableReader(sql)


        While dr.Read
            fila = tInformes.NewRow
            fila("fecha3") = dr("fechaventa")
            fila("texto1") = dr("num_factura")
            fila("numerico22") = dr("codEmpleado")
            fila("texto23") = dr("NombreEmpleado")
            fila("numerico5") = dr("unidades")
            fila("texto5") = dr("producto")
            fila("numerico4") = dr("precio_unit")
            ' This is the gross line value before the discount; for example, 3 units at 10 give
            ' 30.
            fila("numerico6") = dr("precio_unit") * dr("unidades")

            fila("Numerico1") = dr("precio")

            ' The sale price is kept as a Double, so only a price of 0 or below counts as a 100%
            ' discount.
            Dim dato1 As Double = dr("precio")
            Dim dato2 As Integer = dr("precio_unit")
            Dim dato3 As Integer = 0
            dato3 = dr("precio_unit") - dr("precio")

            fila("numerico2") = dr("descuento")

            Dim Por As Integer = 0

            ' For example, precio_unit 20 and precio 15 give (5/20)*100 = 25. Math.Round uses
            ' round-half-to-even, so 12.5 becomes 12.
            If dato1 > 0 Then
                Por = ((dr("precio_unit") - dr("precio")) / dr("precio_unit")) * 100
                fila("numerico3") = Math.Round(((dr("precio_unit") - dr("precio")) / dr("precio_unit")) * 100, 0)
            Else
                Por = 100

                fila("numerico3") = 100
            End If

            tInformes.Rows.Add(fila)
        End While

        ' Voided sales are added only for the complete listing. The query keeps headers with
        ' numero <= 0 or borrar = -1, which is True in Access.
        If list_completo Then
            'selecciono las ventas anuladas del tpv
            sql = "Select detalle_factura_anulaciones.*,        cabecera_Factura_anulaciones.impuestoincluido,        cabecera_Factura_anulaciones.fechaventa   from detalle_factura_anulaciones inner join cabecera_factura_anulaciones on detalle_factura_anulaciones.num_factura=cabecera_factura_anulaciones.numero  where cabecera_factura_anulaciones.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#    and (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar= -1)"
            ' The same suffix match on the shop name is applied to both the header and the line
            ' table.
            If tiendaSel <> "" Then
                sql = sql & " and cabecera_factura_anulaciones.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and detalle_factura_anulaciones.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
            End If
            sql = sql & " order by detalle_factura_anulaciones.num_factura"
            dr = DataConnection.ConsultaBD_DataTableReader(sql)

            While dr.Read
                ' Only lines whose gross value exceeds the charged price are kept. For example, 2
                ' × 10 = 20 against a price of 18 is kept, while 20 against 20 is skipped.
                If dr("unidades") * dr("Precio_unit") > dr("precio") Then
                    fila = tInformes.NewRow
                    fila("fecha3") = dr("fechaventa")
                    fila("texto1") = dr("num_factura")
                    fila("numerico22") = dr("codEmpleado")
                    fila("texto23") = dr("NombreEmpleado")
                    fila("numerico2") = dr("descuento")
                    Dim precioUnitario As Double = dr("Precio_unit")
                    ' When the header says the prices exclude tax, the discount is raised by the
                    ' line's tax rate. For example, a discount of 10 at 21 becomes 12.1.
                    If dr("ImpuestoIncluido") = 0 Then
                        fila("numerico2") = dr("descuento") + (dr("descuento") * (dr("tipoimpuesto") / 100))
                        precioUnitario = dr("Precio_unit") + dr("descuento")
                    End If
                    fila("numerico1") = dr("precio")
                    ' The undiscounted total is the charged price plus the untaxed discount. For
                    ' example, precio 40 and descuento 10 give 50 and 20%. Unlike the regular
                    ' sales, this figure is not rounded, and a total of 0 leaves por at 0.
                    Dim SumaPrecio As Double = dr("precio") + dr("descuento")
                    Dim por As Double = 0
                    If SumaPrecio > 0 Then
                        por = (dr("descuento") / SumaPrecio) * 100
                    End If
                    fila("numerico3") = por
                    ' Here numerico4 holds the undiscounted total, whereas regular sales store the
                    ' unit price in it.
                    fila("numerico4") = SumaPrecio
                    tInformes.Rows.Add(fila)
                End If
            End While

        End If

        ' Only rows in the Added state are written to informes.
        da.Update(tInformes)
        ' Every informes row, legacy ones included, gets the company name, espacio and the date
        ' range. These dates always use MM/dd/yyyy # literals, whatever formatoFecha holds.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " &
            "                    TEXTO34= '" & Replace(espacio, "'", "''") & "', " &
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, " &
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")
        ' The shop label is written only when migracion is set.
        If migracion Then bdInformes.GrabacionBD("update informes set texto33= 'Tienda = " & Replace(tiendaSel, "'", "''") & "'")

    End Sub

    Sub CrearListadoGastos(ByVal desde As Date, ByVal hasta As Date, ByVal tiendaSel As String)
        ' The worker's list_completo stays at its default of False, and that False value is what
        ' reaches the legacy loader.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoGastos)
        mThreadCarga.Start()
        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        frm.Show()
        Dim vivo As Boolean = True

        While vivo = True
            vivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If vivo = False Then
                frm.Cerrar()
            End If
        End While

        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.Gastos.rdlc")
    End Sub

    Private Sub CrearListadoGastos()
        bdInformes.GrabacionBD("Delete * from informes")
        Dim sql As String
        Dim dr As DataTableReader
        Dim tInformes As DataTable
        Dim da As OleDbDataAdapter
        Dim builder As OleDbCommandBuilder

        If HaMigrado Then
            If desde <= fechaMigracion Then
                Dim Cargar As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, desde, hasta, list_completo, tiendaSel, -1)

                If Cargar.continuar Then Cargar.CrearListadoGastos()
            End If
        End If

        tInformes = New DataTable
        da = New OleDbDataAdapter("Select * from informes", conexionInformes)
        builder = New OleDbCommandBuilder(da)
        da.InsertCommand = builder.GetInsertCommand(True)
        da.Fill(tInformes)


        Dim fila As DataRow


        ' Because of the inner join, an expense whose empleado has no matching employees row is
        ' left out. The shop suffix filter applies to both tables.
        sql = "Select Gastos.*,empleados.nombre,empleados.apellidos " &
            "  from gastos inner join empleados on gastos.empleado = empleados.codigo " &
            "where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then
            sql = sql & " and gastos.tienda like '%" & Replace(tiendaSel, "'", "''") & "' and empleados.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If

        sql = sql & " order by fecha"

        dr = DataConnection.ConsultaBD_DataTableReader(sql)
        While dr.Read
            fila = tInformes.NewRow
            fila("fecha3") = dr("fecha")
            ' The employee is shown as the name plus the first letter of the surnames. For
            ' example, "Ana" and "Gómez" give "Ana G".
            fila("texto23") = dr("nombre") & " " & Left(dr("Apellidos"), 1)
            fila("texto1") = dr("motivo")
            fila("numerico2") = dr("importe")
            tInformes.Rows.Add(fila)
        End While

        da.Update(tInformes)
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " &
            "                    TEXTO34= '" & Replace(espacio, "'", "''") & "', " &
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, " &
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")
        If migracion Then bdInformes.GrabacionBD("update informes set texto33= 'Tienda = " & Replace(tiendaSel, "'", "''") & "'")

    End Sub


    ''' <summary>
    ''' The defaults of -1 and an empty name stand for no employee filter. Both are copied to the
    ''' worker.
    ''' </summary>
    Sub CrearListadoOcupacionXHoras(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional _CodEmpleado As Long = -1, Optional _NomEmp As String = "")

        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.codEmpleado = _CodEmpleado
        mCargarDatos.nomEmpleado = _NomEmp
        ' The thread runs the worker's parameterless CrearListadoOcupacionXHoras, which reads the
        ' fields set just above.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoOcupacionXHoras)
        mThreadCarga.Start()
        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        frm.Show()
        Dim vivo As Boolean = True

        While vivo = True
            vivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If vivo = False Then
                frm.Cerrar()
            End If
        End While

        ' The occupation report opens only after the worker thread has ended.
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.OcupacionXHoras.rdlc")
    End Sub


End Class
