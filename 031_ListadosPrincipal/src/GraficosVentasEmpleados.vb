' Builds employee sales charts: it sums sales per employee, or per day or month for one employee,
' writes the totals into the informes table of the reports database, and then opens a chart form.
' Each public Mostrar method sets up a second instance of this class with the year, month, title
' and employee. It runs one of the private Crear methods on a worker thread. The UI thread keeps
' pumping messages until that thread ends. Every Crear method first deletes all informes rows,
' then inserts rows through a data adapter, then stamps header columns onto every row with plain
' UPDATE statements.
Imports UtilidadesNet
Imports System.IO
Imports Listados_Caja_Ventas

''' <summary>
''' Each instance holds connection handles, company data read in its constructor, and the period and
''' employee settings that the Crear methods read. The Mostrar methods run on one instance and hand
''' the work to a fresh instance, mCargarDatos, so the worker thread only reads fields set before it
''' starts.
''' </summary>
Public Class GraficosVentasEmpleados
    ''' <summary>
    ''' Company name from the first row of opciones, or "" when that column is null. It is copied
    ''' into texto35 of every informes row.
    ''' </summary>
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    ''' <summary>
    ''' Wrapper over the main sales connection; every sales, boleta, abono and shared-sales query in
    ''' the current database goes through it.
    ''' </summary>
    Dim bd As ConexionNet = New ConexionNet(Principal.con)
    ''' <summary>
    ''' Wrapper over the reports connection, used for the DELETE and UPDATE statements on informes.
    ''' Rows are inserted through a separate OleDbDataAdapter on the same connection.
    ''' </summary>
    Dim bdInformes As ConexionNet = New ConexionNet(Principal.conexionInformes)

    ''' <summary>
    ''' Passed in by the caller and handed on unchanged to the worker instance built by the Mostrar
    ''' methods.
    ''' </summary>
    Dim migracion As Boolean
    Dim conexion As OleDb.OleDbConnection
    Private posicionEspera As System.Drawing.Point
    Private tamañoEspera As System.Drawing.Size
    Private colorEspera As ColorearNet
    Private tamEspera As RedimensionarNet
    Dim idiomaTrad As String
    ''' <summary>
    ''' Worker instance created on each Mostrar call. Its fields, not this instance's, are filled
    ''' with the period and employee, and its private Crear method runs on mThreadCarga.
    ''' </summary>
    Dim mCargarDatos As GraficosVentasEmpleados
    ''' <summary>
    ''' Thread running the worker's Crear method. The Mostrar methods poll IsAlive on it to know
    ''' when the informes table is complete.
    ''' </summary>
    Private mThreadCarga As System.Threading.Thread

    ''' <summary>
    ''' First and last day of the requested period, written as fecha1 and fecha2 on every informes
    ''' row. In the comparison flow they are computed from the first year only.
    ''' </summary>
    Dim desde As Date
    Dim hasta As Date
    ''' <summary>
    ''' anyo2 is -1 when only one year is charted. Any value above -1 makes
    ''' CrearListadoVentasUnEmpleado repeat each query for that second year.
    ''' </summary>
    Dim anyo1 As Integer
    Dim anyo2 As Integer
    ''' <summary>
    ''' mes1 is the month number 1 to 12, or -1 for the whole year. Every query adds a month()
    ''' filter, and the labels add the month name, only when it is above -1.
    ''' </summary>
    Dim mes1 As Integer
    Dim mes2 As Integer
    ''' <summary>
    ''' When True, cancelled invoices (the anulaciones tables) are also queried and added as rows.
    ''' </summary>
    Dim list_completo As Boolean
    Dim titulo As String
    Dim comparacion As Boolean = False
    ''' <summary>
    ''' Nothing means all employees, which selects the per-employee listing. Otherwise the
    ''' single-employee method runs, and FiltroEmpleado reads its codigo.
    ''' </summary>
    Dim empleado As Empleado

    ''' <summary>
    ''' Set from the regional configuration name. It only gates the boleta query against the
    ''' migrated database; the boleta query on the current database runs regardless.
    ''' </summary>
    Dim ChilePeru As Boolean = False
    Dim fechaMigracion As Date
    ''' <summary>
    ''' True only when relaciones_fijas holds a non-empty FechaMigracion value that parsed. It gates
    ''' reading the older database file in CrearListadoVentasXEmpleados.
    ''' </summary>
    Dim HaMigrado As Boolean = False

    ''' <summary>
    ''' Copies the wait-form layout and connection from Principal, then runs two lookups on the main
    ''' database. A worker instance built here therefore has its own Emp_Nombre, ChilePeru and
    ''' HaMigrado values before any Crear method runs.
    ''' </summary>
    Sub New(_posicionEspera As System.Drawing.Point, _tamañoEspera As System.Drawing.Size, _idiomaTrad As String, _migracion As Boolean)
        migracion = _migracion
        conexion = Principal.con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = Principal.col
        tamEspera = Principal.tam
        idiomaTrad = _idiomaTrad

        ' Only the first row of opciones is used. If the table is empty, Emp_Nombre and Emp_Dir
        ' keep their "" defaults.
        Dim dtrListado As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        If dtrListado.Read Then
            ' IIf evaluates both branches, but reading the item twice has no side effect. A DBNull
            ' becomes "" so later string concatenation works.
            Emp_Nombre = IIf(IsDBNull(dtrListado.Item("nombre")), "", dtrListado.Item("nombre"))
            Emp_Dir = IIf(IsDBNull(dtrListado.Item("direccion")), "", dtrListado.Item("direccion"))

        End If
        dtrListado.Close()

        ' Must run after bd is initialised, which the field initialiser guarantees, because
        ' EsChilePeru queries through it.
        ChilePeru = EsChilePeru()
        ' The migration date is kept as text in datoa. A missing row, a null value or an empty
        ' string all leave HaMigrado False.
        dtrListado = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If dtrListado.Read Then
            If Not IsDBNull(dtrListado.Item("datoa")) Then
                If dtrListado.Item("datoa").ToString.Length > 0 Then
                    ' The text must be exactly day/month/four-digit year. ParseExact with the
                    ' invariant format info throws on any other layout, and that exception leaves
                    ' the constructor.
                    fechaMigracion = Date.ParseExact(dtrListado.Item("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    HaMigrado = True
                End If
            End If
        End If
        dtrListado.Close()

    End Sub

    ''' <summary>
    ''' Returns True when the first ConfiguracionRegional row names Chile or Peru, in any letter
    ''' case. A missing row or null name gives False.
    ''' </summary>
    Private Function EsChilePeru() As Boolean
        ' Any runtime error in the query or the reading jumps to Fallo and returns False, so a
        ' missing table or column never stops construction.
        On Error GoTo Fallo
        EsChilePeru = False
        Dim sql As String = "Select bandera,nombre from ConfiguracionRegional"
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        ' Only the first row is checked; further rows are ignored.
        If dtr.Read Then
            If Not IsDBNull(dtr.Item("nombre")) Then
                ' UCase makes the match case-insensitive; for example "peru" and "Peru" both
                ' match.
                If UCase(dtr.Item("nombre")) = "CHILE" Or UCase(dtr.Item("nombre")) = "PERU" Then EsChilePeru = True
            End If
        End If
        On Error GoTo 0
        Exit Function
' Reached only through On Error. The normal path leaves through Exit Function above with the value
' already assigned to EsChilePeru.
Fallo:
        Return False
    End Function
    ''' <summary>
    ''' Charts one year or one month. With _empleado Nothing it shows totals per employee; otherwise
    ''' it shows that employee's totals per day (month chosen) or per month (whole year). anyo2 is
    ''' forced to -1, so no second-year series is added. tiendaSel is not read.
    ''' </summary>
    Sub MostrarVentasXEmpleados(_titulo As String, _empleado As Empleado, _anyo As Integer, _mes As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)

        ' A fresh instance is used as the worker. Its constructor repeats the opciones and
        ' migration lookups, so the worker has its own copies of those fields.
        mCargarDatos = New GraficosVentasEmpleados(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.anyo1 = _anyo
        mCargarDatos.anyo2 = -1
        mCargarDatos.mes1 = _mes
        ' With _mes = -1 the period starts on 1 January. Otherwise it starts on day 1 of that
        ' month; a month outside 1 to 12 makes the Date constructor throw.
        mCargarDatos.desde = New Date(_anyo, If(_mes > -1, _mes, 1), 1)
        ' Adds one month (or twelve) and steps back a day to get the last day. For example, _mes =
        ' 2 in a leap year gives 1 to 29 February; _mes = -1 gives 1 January to 31 December.
        mCargarDatos.hasta = mCargarDatos.desde.AddMonths(If(_mes > -1, 1, 12)).AddDays(-1)
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.empleado = _empleado
        ' The choice of worker method depends only on whether an employee was given; all other
        ' settings are already on mCargarDatos.
        If _empleado Is Nothing Then
            mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXEmpleados)
        Else
            mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasUnEmpleado)
        End If

        ' The thread starts before the wait form is created, so it may already be finished by the
        ' time the loop first checks IsAlive.
        mThreadCarga.Start()
        Dim miEspera As frmEspera = New frmEspera(Principal.con, posicionEspera, tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        miEspera.Show()
        Dim Continuar As Boolean = True
        ' Loops until the worker ends. DoEvents keeps the UI responsive, and the first wait form
        ' is closed on the iteration that sees IsAlive False.
        Do While Continuar
            Continuar = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If Not Continuar Then miEspera.Cerrar()
        Loop

        ' A second wait form is shown modally, so the chart form below is created only after this
        ' one closes.
        miEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
        miEspera.ShowDialog()
        Dim frm As New frmGraficoEstadisticas
        ' Picks the embedded report definition by formato. Any value other than BARRAS or PUNTOS
        ' leaves ReportEmbeddedResource unset before Show.
        Select Case formato
            Case "BARRAS"
                frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarrasSinFechas.rdlc"
            Case "PUNTOS"
                frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntosSinFechas.rdlc"
        End Select
        frm.Show()

    End Sub
    ''' <summary>
    ''' Compares two years. With no employee, per-employee totals for both years are labelled by
    ''' year in texto5. With an employee, the single-employee method runs with anyo2 set, so each of
    ''' its queries is repeated for the second year. The same month filter applies to both years.
    ''' </summary>
    Sub MostrarVentasXEmpleadosComparacion(_titulo As String, _emp As Empleado, _anyo1 As Integer, _anyo2 As Integer, _mes As Integer, List_Completo As Boolean, tiendaSel As String, formato As String)

        mCargarDatos = New GraficosVentasEmpleados(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.anyo1 = _anyo1
        mCargarDatos.anyo2 = _anyo2
        mCargarDatos.mes1 = _mes
        ' The period stamped on the rows spans only the first year, or the chosen month of the
        ' first year. The second year appears only in the texto5 labels.
        mCargarDatos.desde = New Date(_anyo1, If(_mes > -1, _mes, 1), 1)
        mCargarDatos.hasta = mCargarDatos.desde.AddMonths(If(_mes > -1, 1, 12)).AddDays(-1)
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.empleado = _emp

        ' Same dispatch as the single-year flow, except that the all-employees case runs the
        ' comparison method, which queries both years explicitly.
        If _emp Is Nothing Then
            mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXEmpleadosComparado)
        Else
            mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasUnEmpleado)
        End If

        mThreadCarga.Start()
        Dim miEspera As frmEspera = New frmEspera(Principal.con, posicionEspera, tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        miEspera.Show()
        Dim Continuar As Boolean = True
        Do While Continuar
            Continuar = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If Not Continuar Then miEspera.Cerrar()
        Loop

        ' As in MostrarVentasXEmpleados, the chart form opens only after this modal wait form
        ' closes.
        miEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
        miEspera.ShowDialog()
        Dim frm As New frmGraficoEstadisticas
        ' Uses the series report definitions, which take texto5 as the series label. An unmatched
        ' formato again leaves the resource unset.
        Select Case formato
            Case "BARRAS"
                frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombreBarrasSeriesSinFechas.rdlc"
            Case "PUNTOS"
                frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.GraficoXNombrePuntosSeriesSinFechas.rdlc"
        End Select
        frm.Show()

    End Sub

    ''' <summary>
    ''' Maps the program type to the file name of the pre-migration database stored under the fotos
    ''' folder.
    ''' </summary>
    Private Function ObtenerNombreBDAnterior() As String
        Dim BDAnterior As String = ""

        ' Several program types share the same file name. An unrecognised type returns "", which
        ' makes the later path name the fotos folder itself; File.Exists is False for a folder, so
        ' the migrated branch is skipped.
        Select Case Principal.tipo_programa
            Case "TPVHOSTELERIA"
                BDAnterior = "hosteleria.mdb"
            Case "TPVFASTFOOD"
                BDAnterior = "123Fastfood.mdb"
            Case "TPVCOPAS"
                BDAnterior = "123copas.mdb"
            Case "SHOSTELERIA"
                BDAnterior = "hosteleria.mdb"
            Case "SFASTFOOD"
                BDAnterior = "hosteleria.mdb"
            Case "SCOPAS"
                BDAnterior = "hosteleria.mdb"
        End Select
        Return BDAnterior
    End Function

    ''' <summary>
    ''' SQL fragment restricting a query to one employee. It needs empleado to be set, which holds
    ''' because only CrearListadoVentasUnEmpleado calls it.
    ''' </summary>
    Private Function FiltroEmpleado() As String
        ' Val keeps the leading numeric part of codigo, so a non-numeric code becomes 0, and the
        ' fragment always ends in a number.
        Return " and empleados.codigo = " & Val(empleado.codigo)
    End Function


    ''' <summary>
    ''' Worker for the all-employees, single-year chart. Each source (migrated file, facturas,
    ''' boletas, and optionally anulaciones) adds its own rows of total (numerico2) and full name
    ''' (texto4). The same employee can therefore appear in several rows; nothing here merges them.
    ''' </summary>
    Private Sub CrearListadoVentasXEmpleados()
        Dim sql As String = ""

        ' Clears the shared informes table first, so the chart only holds rows from this run. The
        ' DataTable filled next is therefore empty and serves only for schema and NewRow.
        bdInformes.GrabacionBD("Delete from informes")
        Dim dtrListado As DataTableReader


        ' The adapter only inserts: Fill gives the column layout, and Update later sends each
        ' added row through the generated INSERT.
        Dim dtInformes As New DataTable
        Dim dadInformes As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cmdConstAI As New OleDb.OleDbCommandBuilder(dadInformes)
        ' The True argument makes the command builder name parameters after the columns rather
        ' than using positional placeholders.
        dadInformes.InsertCommand = cmdConstAI.GetInsertCommand(True)
        dadInformes.Fill(dtInformes)

        'Ventas XEmpleado de la BD Anterior
        If HaMigrado Then
            ' Runs only when a migration date was recorded and the old database file exists. Its
            ' rows cover the same year and month filters as the current database.
            Dim nombreBDAnterior As String = ObtenerNombreBDAnterior()
            ' The old database is expected in the fotos folder beside the executable; if the file
            ' is absent, this block is skipped.
            If File.Exists(Application.StartupPath & "\fotos\" & nombreBDAnterior) Then
                Dim con_orı As String
                ' Connects with the ACE OLE DB provider, which can read password-protected .mdb
                ' files.
                con_orı = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombreBDAnterior & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

                Dim coneccion_ant As OleDb.OleDbConnection
                coneccion_ant = New OleDb.OleDbConnection(con_orı)
                ' A new connection is always closed, so this always opens it. It is closed again
                ' after the Update below.
                If coneccion_ant.State = ConnectionState.Closed Then
                    coneccion_ant.Open()
                End If

                ' Wraps the old connection so the same ConsultaBD_DataTableReader helper can be
                ' used against the migrated file.
                Dim bdMig As ConexionNet = New ConexionNet(coneccion_ant)

                'Ventas XEmpleado
                sql = "Select sum(detalle_factura.precio) as totalVentas," & _
                    "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
                    " from ((detalle_factura inner join empleados on detalle_factura.codCamarero = empleados.codigo) " & _
                    "inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) " & _
                    " where year(cabecera_Factura.fechaventa) = " & anyo1
                ' With mes1 = -1 only the year filter applies, so the totals cover the whole year.
                If mes1 > -1 Then
                    sql &= " and month(cabecera_factura.fechaventa) = " & mes1
                End If
                ' Grouping by name and surname gives one total per employee. Sales are attributed
                ' through detalle_factura.codCamarero in this method.
                sql = sql & " group by empleados.nombre, empleados.apellidos"

                ' The reader is reassigned for every query without being closed first.
                dtrListado = bdMig.ConsultaBD_DataTableReader(sql)
                While dtrListado.Read
                    Dim drInfo As DataRow = dtInformes.NewRow
                    ' FormatNumber rounds the sum to numDecimales places and returns a string,
                    ' which is converted when stored into numerico2.
                    drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
                    drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")

                    dtInformes.Rows.Add(drInfo)
                End While
                Dim drInfo1 As DataRow

                'Boletas. Sólo para CHILE y PERU
                If ChilePeru Then
                    ' Boletas from the migrated file are read only for Chile or Peru
                    ' configurations; their totals become separate rows per employee.
                    sql = "Select sum(detalle_boleta.precio) as totalVentas," & _
                    "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
                    " from ((detalle_boleta inner join empleados on detalle_boleta.codCamarero = empleados.codigo) " & _
                    "inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) " & _
                    " where year(cabecera_boleta.fechaventa) = " & anyo1
                    If mes1 > -1 Then
                        sql &= " and month(cabecera_boleta.fechaventa) = " & mes1
                    End If
                    sql = sql & " group by empleados.nombre, empleados.apellidos"

                    dtrListado = bdMig.ConsultaBD_DataTableReader(sql)
                    While dtrListado.Read
                        drInfo1 = dtInformes.NewRow
                        drInfo1.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
                        drInfo1.Item("texto4") = dtrListado.Item("NombreEmpleado")

                        dtInformes.Rows.Add(drInfo1)
                    End While
                End If
                ' Cancelled invoices in the migrated file, added only when the full listing was
                ' requested.
                If list_completo Then
                    Dim drAnulacion As DataRow
                    ' A cancelled invoice is one whose header number is zero or negative, or whose
                    ' borrar column equals -1. Amounts are added with a positive sign, like sales.
                    sql = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, " & _
                            "detalle_Factura_anulaciones.tipo_venta, " & _
                    "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
                    " from ((detalle_factura_anulaciones inner join empleados on detalle_factura_anulaciones.codEmpleado = empleados.codigo) " & _
                        "inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) " & _
                    " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) " & _
                    "  and year(cabecera_factura_anulaciones.fechaventa) = " & anyo1
                    If mes1 > -1 Then
                        sql &= " and month(cabecera_factura_anulaciones.fechaventa) = " & mes1
                    End If
                    ' Also grouping by tipo_venta gives one row per employee and sale type. For
                    ' example, two sale types for one employee give two rows.
                    sql = sql & " group by empleados.nombre, empleados.apellidos, detalle_Factura_anulaciones.tipo_venta"


                    dtrListado = bdMig.ConsultaBD_DataTableReader(sql)
                    While dtrListado.Read
                        drAnulacion = dtInformes.NewRow
                        drAnulacion.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
                        drAnulacion.Item("texto4") = dtrListado.Item("NombreEmpleado")

                        dtInformes.Rows.Add(drAnulacion)
                    End While

                End If
                ' Inserts the rows gathered so far. The adapter accepts changes after a successful
                ' update, so the later Update sends only rows added after this point.
                dadInformes.Update(dtInformes)
                ' Closing here is reached only on the normal path; an exception above leaves this
                ' connection open.
                coneccion_ant.Close()

            End If
        End If

        'Ventas XEmpleado
        sql = "Select sum(detalle_factura.precio) as totalVentas," & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_factura inner join empleados on detalle_factura.codCamarero = empleados.codigo) " & _
            "inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) " & _
            " where year(cabecera_Factura.fechaventa) = " & anyo1
        ' Same per-employee facturas query as the migrated block, now on the current database
        ' through bd.
        If mes1 > -1 Then
            sql &= " and month(cabecera_factura.fechaventa) = " & mes1
        End If
        sql = sql & " group by empleados.nombre, empleados.apellidos"

        ' Rows from the current database are appended after any migrated rows, so one employee can
        ' appear once per source.
        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")

            dtInformes.Rows.Add(drInfo)
        End While

        'Boletas
        sql = "Select sum(detalle_boleta.precio) as totalVentas," & _
        "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
        " from ((detalle_boleta inner join empleados on detalle_boleta.codCamarero = empleados.codigo) " & _
        "inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero) " & _
        " where year(cabecera_boleta.fechaventa) = " & anyo1
        ' Boletas from the current database are queried for every regional configuration, unlike
        ' the migrated block.
        If mes1 > -1 Then
            sql &= " and month(cabecera_boleta.fechaventa) = " & mes1
        End If
        sql = sql & " group by empleados.nombre, empleados.apellidos"

        ' When the boleta tables have no rows for the period, the loop adds nothing.
        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")

            dtInformes.Rows.Add(drInfo)
        End While
        'Incluimos las tiques anulados
        If list_completo Then
            ' Cancelled invoices from the current database, using the same filter and the same
            ' grouping by sale type as the migrated block.
            Dim drAnulacion As DataRow
            sql = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, " & _
                    "detalle_Factura_anulaciones.tipo_venta, " & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_factura_anulaciones inner join empleados on detalle_factura_anulaciones.codEmpleado = empleados.codigo) " & _
                "inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) " & _
            " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) " & _
            "  and year(cabecera_factura_anulaciones.fechaventa) = " & anyo1
            If mes1 > -1 Then
                sql &= " and month(cabecera_factura_anulaciones.fechaventa) = " & mes1
            End If
            sql = sql & " group by empleados.nombre, empleados.apellidos, detalle_Factura_anulaciones.tipo_venta"


            dtrListado = bd.ConsultaBD_DataTableReader(sql)
            While dtrListado.Read
                drAnulacion = dtInformes.NewRow
                drAnulacion.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
                drAnulacion.Item("texto4") = dtrListado.Item("NombreEmpleado")

                dtInformes.Rows.Add(drAnulacion)
            End While

        End If
        ' Inserts every row added since the last Update; rows already sent are no longer in the
        ' Added state.
        dadInformes.Update(dtInformes)

        ' Has no WHERE clause, so the company name and the period are stamped on every informes
        ' row. Dates use Access #MM/dd/yyyy# literals with the invariant culture, so the layout
        ' does not depend on regional settings. Doubling single quotes keeps names such as O'Neil
        ' inside the string literal.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                                "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' The title gets the period appended, for example " (month name - year)" when a month was
        ' chosen, or " (year)" otherwise. texto31 and texto32 get fixed labels.
        If mes1 > -1 Then
            bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & _
                           " (" & Principal.ObtenerNombreMesXNumero(mes1) & " - " & anyo1 & ")', texto31= 'Empleados', texto32= 'Importe'")
        Else
            bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & _
                           " (" & anyo1 & ")', texto31= 'Empleados', texto32= 'Importe'")
        End If

    End Sub

    ''' <summary>
    ''' Worker for one employee's chart. Each source (facturas, optional anulaciones, abonos, shared
    ''' sales) is grouped by day when a month was chosen, or by month number otherwise. Each source
    ''' is repeated for anyo2 when it is above -1. texto4 holds the day or month label, and texto5
    ''' the period label.
    ''' </summary>
    Private Sub CrearListadoVentasUnEmpleado()
        Dim sql As String = ""
        ' Same setup as the other workers: clear informes, then build an insert-only adapter and
        ' an empty schema table.
        bdInformes.GrabacionBD("Delete from informes")
        Dim dtrListado As DataTableReader

        ' Rows accumulate here from every source and are inserted together by the single Update
        ' near the end.
        Dim dtInformes As New DataTable
        Dim dadInformes As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cmdConstAI As New OleDb.OleDbCommandBuilder(dadInformes)
        dadInformes.InsertCommand = cmdConstAI.GetInsertCommand(True)
        ' Fill runs after the DELETE, so it loads only the column layout.
        dadInformes.Fill(dtInformes)

        ' In month mode, a zero row is added for each day of the first year's month, so days
        ' without sales still appear on the chart.
        If mes1 > -1 Then
            Dim fecha As Date = New Date(anyo1, mes1, 1)
            ' Walks forward a day at a time until the month changes. For example, a February
            ' outside a leap year yields 28 zero rows.
            While fecha.Month = mes1
                Dim drValores As DataRow = dtInformes.NewRow
                drValores.Item("numerico2") = 0

                ' Format with "dd/MMMM" produces a day number and a full month name using the
                ' current culture. The query rows below use the same format, so their labels match
                ' these zero rows.
                drValores.Item("texto4") = Format(fecha, "dd/MMMM")

                drValores.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
                dtInformes.Rows.Add(drValores)

                fecha = fecha.AddDays(1)
            End While
        End If

        'Ventas Del 1er Año 
        sql = "Select sum(detalle_factura.precio) as totalVentas, "
        ' In month mode the raw sale date is selected and grouped, giving one total per distinct
        ' fechaventa value.
        If mes1 > -1 Then
            sql = sql & " cabecera_factura.fechaventa "
        Else
            ' In year mode the month number is aliased to fechaventa, so the reading loop always
            ' finds a column of that name.
            sql = sql & " month(cabecera_factura.fechaventa) as fechaventa"
        End If
        sql = sql & "  from ((detalle_factura inner join empleados on detalle_factura.codEmpleado = empleados.codigo) " & _
            "inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) " & _
            " where year(cabecera_Factura.fechaventa) = " & anyo1
        ' Restricts to the chosen employee. Here sales are attributed through codEmpleado, not
        ' codCamarero.
        sql = sql & FiltroEmpleado()
        ' The GROUP BY must match the selected expression: the raw date in month mode, month() in
        ' year mode.
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_factura.fechaventa) = " & mes1 & _
                " group by cabecera_factura.fechaventa"
        Else
            sql = sql & " group by month(cabecera_factura.fechaventa)"
        End If
        ' Rows are appended after the zero rows, so a day with sales has both a zero row and a
        ' total row with the same label.
        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drValores As DataRow = dtInformes.NewRow
            drValores.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

            ' Month mode converts the raw value with CDate to build the day label; year mode
            ' passes the month number to ObtenerNombreMesXNumero.
            If mes1 > -1 Then
                Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                drValores.Item("texto4") = Format(_fecha, "dd/MMMM")
                drValores.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            Else
                ' In year mode texto5 holds only the year, so rows from the two years form
                ' separate series.
                drValores.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                drValores.Item("texto5") = anyo1
            End If
            dtInformes.Rows.Add(drValores)
        End While

        'Ventas Del 2 Año 
        If anyo2 > -1 Then
            ' Reuses the finished query by replacing the first year's text with the second year's
            ' text. The replacement also applies to any other occurrence of those digits in the
            ' SQL.
            sql = sql.Replace(anyo1, anyo2)
            dtrListado = bd.ConsultaBD_DataTableReader(sql)
            While dtrListado.Read
                Dim drValores As DataRow = dtInformes.NewRow
                drValores.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

                If mes1 > -1 Then
                    Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                    drValores.Item("texto4") = Format(_fecha, "dd/MMMM")
                    drValores.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                Else
                    drValores.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                    drValores.Item("texto5") = anyo2
                End If
                dtInformes.Rows.Add(drValores)
            End While
        End If

        'Incluimos las facturas anuladas
        If list_completo Then
            ' Cancelled invoices for the employee, built in the same two shapes as the sales query
            ' and run only for the full listing.
            sql = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, "
            If mes1 > -1 Then
                sql = sql & " cabecera_factura_anulaciones.fechaventa "
            Else
                sql = sql & " month(cabecera_factura_anulaciones.fechaventa)  as fechaventa "
            End If
            ' Uses the same cancellation filter as the per-employee listing: header number zero or
            ' negative, or borrar equal to -1.
            sql = sql & "  from ((detalle_factura_anulaciones inner join empleados on detalle_factura_anulaciones.codEmpleado = empleados.codigo) " & _
                "inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) " & _
                " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) " & _
                "  and year(cabecera_factura_anulaciones.fechaventa) = " & anyo1
            ' The employee filter is appended after the year condition, so the later Replace also
            ' rewrites the employee code if it contains the year digits.
            sql = sql & FiltroEmpleado()
            If mes1 > -1 Then
                sql = sql & " and month(cabecera_factura_anulaciones.fechaventa) = " & mes1 & _
                " group by cabecera_factura_anulaciones.fechaventa"
            Else
                sql = sql & " group by month(cabecera_factura_anulaciones.fechaventa)"
            End If

            dtrListado = bd.ConsultaBD_DataTableReader(sql)
            While dtrListado.Read
                Dim drInfo As DataRow = dtInformes.NewRow
                drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
                If mes1 > -1 Then
                    Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                    drInfo.Item("texto4") = Format(_fecha, "dd/MMMM")
                    drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
                Else
                    drInfo.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                    drInfo.Item("texto5") = anyo1
                End If
                dtInformes.Rows.Add(drInfo)
            End While
            'Anulacion del 2º año
            If anyo2 > -1 Then
                ' This second-year run reuses the cancellation query built just above, not the
                ' sales query.
                sql = sql.Replace(anyo1, anyo2)
                dtrListado = bd.ConsultaBD_DataTableReader(sql)
                While dtrListado.Read
                    Dim drInfo As DataRow = dtInformes.NewRow
                    drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
                    If mes1 > -1 Then
                        Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                        drInfo.Item("texto4") = Format(_fecha, "dd/MMMM")
                        drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                    Else
                        drInfo.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                        drInfo.Item("texto5") = anyo2
                    End If
                    dtInformes.Rows.Add(drInfo)
                End While
            End If
        End If
        'Devoluciones ABONOS
        sql = "Select sum(detalle_abono.precio) as totalVentas, "
        ' Refunds (abonos) link details to headers through num_abono rather than num_factura.
        If mes1 > -1 Then
            sql = sql & " cabecera_abono.fechaventa "
        Else
            sql = sql & " month(cabecera_abono.fechaventa) as fechaventa "
        End If
        sql = sql & "  from ((detalle_abono inner join empleados on detalle_abono.codEmpleado = empleados.codigo) " & _
                "inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) " & _
                " where year(cabecera_abono.fechaventa) = " & anyo1
        sql = sql & FiltroEmpleado()
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_abono.fechaventa) = " & mes1 & _
                " group by cabecera_abono.fechaventa"
        Else
            sql = sql & " group by month(cabecera_abono.fechaventa)"
        End If

        ' Each refund total becomes its own row, labelled with the same day or month scheme as
        ' sales.
        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            ' Unary minus turns the formatted string into a negative number, so refunds count
            ' against sales. For example, a refund sum of 12.5 is stored as -12.5.
            drInfo.Item("numerico2") = (-FormatNumber(dtrListado.Item("totalVentas"), numDecimales))
            If mes1 > -1 Then
                Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                drInfo.Item("texto4") = Format(_fecha, "dd/MMMM")
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            Else
                drInfo.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                drInfo.Item("texto5") = anyo1
            End If
            dtInformes.Rows.Add(drInfo)
        End While
        'Devoluciones ABONOS del 2º año
        If anyo2 > -1 Then
            ' The second-year refunds are negated the same way as the first year.
            sql = sql.Replace(anyo1, anyo2)
            dtrListado = bd.ConsultaBD_DataTableReader(sql)
            While dtrListado.Read
                Dim drInfo As DataRow = dtInformes.NewRow
                drInfo.Item("numerico2") = (-FormatNumber(dtrListado.Item("totalVentas"), numDecimales))
                If mes1 > -1 Then
                    Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                    drInfo.Item("texto4") = Format(_fecha, "dd/MMMM")
                    drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                Else
                    drInfo.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                    drInfo.Item("texto5") = anyo2
                End If
                dtInformes.Rows.Add(drInfo)
            End While
        End If
        'Ventas compartidas
        sql = "Select sum(ventas_compartidas.importe) as totalVentas, " & _
        " "
        ' Shared sales take their date from the linked invoice header, because the amount row has
        ' only an invoice number.
        If mes1 > -1 Then
            sql = sql & " cabecera_factura.fechaventa "
        Else
            sql = sql & " month(cabecera_factura.fechaventa) as fechaventa "
        End If
        ' Shared sales use the importe column and link the employee through cod_Empleado.
        sql = sql & "  from ((ventas_compartidas inner join empleados on ventas_compartidas.cod_Empleado = empleados.codigo) " & _
       "       inner join cabecera_factura on ventas_compartidas.num_factura = cabecera_factura.numero) " & _
            " where year(cabecera_Factura.fechaventa) = " & anyo1
        sql = sql & FiltroEmpleado()
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_factura.fechaventa) = " & mes1
            sql = sql & " group by cabecera_factura.fechaventa"
        Else
            sql = sql & " group by month(cabecera_factura.fechaventa)"
        End If

        ' Shared-sale totals are added as positive rows beside the employee's own sales; nothing
        ' here combines them.
        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
            If mes1 > -1 Then
                Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                drInfo.Item("texto4") = Format(_fecha, "dd/MMMM")
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            Else
                drInfo.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                drInfo.Item("texto5") = anyo1
            End If
            dtInformes.Rows.Add(drInfo)
        End While

        'Ventas compartidas del 2º Año
        If anyo2 > -1 Then
            ' As with the other sources, the second-year query is made by replacing the year text
            ' in the first-year SQL.
            sql = sql.Replace(anyo1, anyo2)
            dtrListado = bd.ConsultaBD_DataTableReader(sql)
            While dtrListado.Read
                Dim drInfo As DataRow = dtInformes.NewRow
                drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)
                If mes1 > -1 Then
                    Dim _fecha As Date = CDate(dtrListado.Item("fechaventa"))
                    drInfo.Item("texto4") = Format(_fecha, "dd/MMMM")
                    drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                Else
                    drInfo.Item("texto4") = ObtenerNombreMesXNumero(dtrListado.Item("fechaventa"))
                    drInfo.Item("texto5") = anyo2
                End If
                dtInformes.Rows.Add(drInfo)
            End While
        End If

        ' One Update inserts the zero rows and every query row added above.
        dadInformes.Update(dtInformes)
        ' Stamps the company name and the period on all rows. When a second year is charted, the
        ' period still covers only the first year.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                                "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' Comparison titles get the employee's first name and surname initial in brackets with no
        ' period, because the series labels already carry the years.
        If anyo2 > -1 Then
            ' Mid(...,1,1) takes the first letter of the surname; an empty surname gives "".
            titulo = titulo & " (" + empleado.nombre & " " & Mid(empleado.apellidos, 1, 1) & ")"
        Else
            If mes1 > -1 Then
                ' Single-year titles add the name, the initial, and the month and year in
                ' brackets; for example, mes1 = 3 adds "(March name - year)" as built by
                ' ObtenerNombreMesXNumero.
                titulo = titulo & " " & empleado.nombre & " " & Mid(empleado.apellidos, 1, 1) & " (" & ObtenerNombreMesXNumero(mes1) & " - " & anyo1 & ")"
            Else
                titulo = titulo & " " & empleado.nombre & " " & Mid(empleado.apellidos, 1, 1) & " (" & anyo1 & ")"
            End If
        End If

        ' Written after the title has been assembled on this instance's own titulo field, which
        ' the Mostrar methods set before starting the thread.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Empleados', texto32= 'Importe'")

    End Sub


    ''' <summary>
    ''' Worker for the all-employees comparison. Facturas, optional anulaciones, abonos and shared
    ''' sales are each queried once per year and grouped by employee and sale type. texto5 labels
    ''' every row with its year, or with month and year, so the report can split the data into two
    ''' series.
    ''' </summary>
    Private Sub CrearListadoVentasXEmpleadosComparado()
        Dim sql As String = ""
        ' Clears informes and builds the insert-only adapter, the same as in the other workers.
        bdInformes.GrabacionBD("Delete from informes")
        Dim dtrListado As DataTableReader

        ' Rows from all eight or more queries gather here before the single Update at the end.
        Dim dtInformes As New DataTable
        Dim dadInformes As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cmdConstAI As New OleDb.OleDbCommandBuilder(dadInformes)
        dadInformes.InsertCommand = cmdConstAI.GetInsertCommand(True)
        dadInformes.Fill(dtInformes)

        'Ventas del 1er Año 
        sql = "Select sum(detalle_factura.precio) as totalVentas, detalle_factura.tipo_venta," & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_factura inner join empleados on detalle_factura.codEmpleado = empleados.codigo) " & _
            "inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) " & _
            " where year(cabecera_Factura.fechaventa) = " & anyo1
        ' The same month filter, when given, applies to both years, so the comparison is always
        ' like-for-like months.
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_Factura.fechaventa) = " & mes1
        End If
        ' Grouping by tipo_venta as well means one employee can produce several rows per year.
        sql = sql & " group by empleados.nombre, empleados.apellidos, detalle_factura.tipo_venta"

        ' First-year sales rows, attributed through codEmpleado.
        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
            ' The year is set first and then overwritten with "month - year" when a month was
            ' chosen, so texto5 always identifies the series.
            drInfo.Item("texto5") = anyo1

            ' For example, mes1 = 5 turns the label into the month name followed by " - " and the
            ' year.
            If mes1 > -1 Then
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            End If
            dtInformes.Rows.Add(drInfo)
        End While

        'Ventas del 2º Año
        sql = "Select sum(detalle_factura.precio) as totalVentas, detalle_factura.tipo_venta," & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_factura inner join empleados on detalle_factura.codEmpleado = empleados.codigo) " & _
            "inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero) " & _
            " where year(cabecera_Factura.fechaventa) = " & anyo2
        ' The second-year queries are written out in full rather than derived with Replace.
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_Factura.fechaventa) = " & mes1
        End If
        sql = sql & " group by empleados.nombre, empleados.apellidos, detalle_factura.tipo_venta"

        ' Second-year rows carry anyo2 in texto5, which separates them from the first-year series.
        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
            ' Assigned as an integer and stored as text in texto5.
            drInfo.Item("texto5") = anyo2

            If mes1 > -1 Then
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
            End If
            dtInformes.Rows.Add(drInfo)
        End While

        'Incluimos las facturas anuladas
        If list_completo Then
            'anulaciones primer año
            sql = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, detalle_Factura_anulaciones.tipo_venta, " & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_factura_anulaciones inner join empleados on detalle_factura_anulaciones.codEmpleado = empleados.codigo) " & _
            "inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) " & _
            " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) " & _
            "  and year(cabecera_factura_anulaciones.fechaventa) = " & anyo1
            ' First-year cancellations use the same filter as elsewhere: header number zero or
            ' negative, or borrar equal to -1.
            If mes1 > -1 Then
                sql = sql & " and month(cabecera_factura_anulaciones.fechaventa) = " & mes1
            End If
            ' Grouped per employee and sale type, like the sales queries.
            sql = sql & " group by empleados.nombre, empleados.apellidos, detalle_Factura_anulaciones.tipo_venta"


            dtrListado = bd.ConsultaBD_DataTableReader(sql)
            While dtrListado.Read
                Dim drInfo As DataRow = dtInformes.NewRow
                drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

                drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
                drInfo.Item("texto5") = anyo1

                If mes1 > -1 Then
                    drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
                End If
                dtInformes.Rows.Add(drInfo)
            End While
            'anulaciones segundo año
            sql = "Select sum(detalle_Factura_anulaciones.precio) as totalVentas, detalle_Factura_anulaciones.tipo_venta, " & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_factura_anulaciones inner join empleados on detalle_factura_anulaciones.codEmpleado = empleados.codigo) " & _
            "inner join cabecera_factura_anulaciones on detalle_Factura_anulaciones.num_factura = cabecera_factura_anulaciones.numero) " & _
            " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar = -1 ) " & _
            "  and year(cabecera_factura_anulaciones.fechaventa) = " & anyo2
            ' Second-year cancellations mirror the first-year query with anyo2.
            If mes1 > -1 Then
                sql = sql & " and month(cabecera_factura_anulaciones.fechaventa) = " & mes1
            End If
            sql = sql & " group by empleados.nombre, empleados.apellidos, detalle_Factura_anulaciones.tipo_venta"


            dtrListado = bd.ConsultaBD_DataTableReader(sql)
            While dtrListado.Read
                Dim drInfo As DataRow = dtInformes.NewRow
                drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

                drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
                drInfo.Item("texto5") = anyo2

                If mes1 > -1 Then
                    drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
                End If
                dtInformes.Rows.Add(drInfo)
            End While
        End If
        'Devoluciones ABONOS del Primer Año
        sql = "Select sum(detalle_abono.precio) as totalVentas, detalle_abono.tipo_venta, " & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_abono inner join empleados on detalle_abono.codEmpleado = empleados.codigo) " & _
            "inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) " & _
            " where year(cabecera_abono.fechaventa) = " & anyo1
        ' First-year refunds; their totals are negated below, so they reduce that employee's
        ' figures in the chart.
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_abono.fechaventa) = " & mes1
        End If

        ' The grouping includes tipo_venta, so each sale type gets its own refund row.
        sql = sql & " group by empleados.nombre, empleados.apellidos,detalle_abono.tipo_venta"

        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            ' Unary minus on the formatted string yields a negative number, for example -8 for a
            ' refund sum of 8.
            drInfo.Item("numerico2") = (-FormatNumber(dtrListado.Item("totalVentas"), numDecimales))

            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
            drInfo.Item("texto5") = anyo1

            If mes1 > -1 Then
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            End If
            dtInformes.Rows.Add(drInfo)
        End While
        'Devoluciones ABONOS del Segundo Año
        sql = "Select sum(detalle_abono.precio) as totalVentas, detalle_abono.tipo_venta, " & _
            "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
            " from ((detalle_abono inner join empleados on detalle_abono.codEmpleado = empleados.codigo) " & _
            "inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero) " & _
            " where year(cabecera_abono.fechaventa) = " & anyo2
        ' Second-year refunds follow the same shape with anyo2.
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_abono.fechaventa) = " & mes1
        End If

        sql = sql & " group by empleados.nombre, empleados.apellidos,detalle_abono.tipo_venta"

        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = (-FormatNumber(dtrListado.Item("totalVentas"), numDecimales))

            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
            drInfo.Item("texto5") = anyo2

            If mes1 > -1 Then
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
            End If
            dtInformes.Rows.Add(drInfo)
        End While

        'Ventas compartidas Primer Año
        sql = "Select sum(ventas_compartidas.importe) as totalVentas, ventas_compartidas.tipo_venta, " & _
    "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
    " from ((ventas_compartidas inner join empleados on ventas_compartidas.cod_Empleado = empleados.codigo) " & _
       "       inner join cabecera_factura on ventas_compartidas.num_factura = cabecera_factura.numero) " & _
    " where year(cabecera_Factura.fechaventa) = " & anyo1
        ' First-year shared sales, dated through the linked invoice header.
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_Factura.fechaventa) = " & mes1
        End If
        ' Grouped by employee name and the shared-sale type.
        sql = sql & " group by empleados.nombre, empleados.apellidos, ventas_compartidas.tipo_venta"


        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
            drInfo.Item("texto5") = anyo1

            If mes1 > -1 Then
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo1
            End If
            dtInformes.Rows.Add(drInfo)
        End While

        'Ventas compartidas Segundo Año
        sql = "Select sum(ventas_compartidas.importe) as totalVentas, ventas_compartidas.tipo_venta, " & _
    "empleados.nombre & ' ' & empleados.apellidos as NombreEmpleado  " & _
    " from ((ventas_compartidas inner join empleados on ventas_compartidas.cod_Empleado = empleados.codigo) " & _
       "       inner join cabecera_factura on ventas_compartidas.num_factura = cabecera_factura.numero) " & _
    " where year(cabecera_Factura.fechaventa) = " & anyo2
        ' Second-year shared sales follow the same shape with anyo2.
        If mes1 > -1 Then
            sql = sql & " and month(cabecera_Factura.fechaventa) = " & mes1
        End If
        sql = sql & " group by empleados.nombre, empleados.apellidos, ventas_compartidas.tipo_venta"


        dtrListado = bd.ConsultaBD_DataTableReader(sql)
        While dtrListado.Read
            Dim drInfo As DataRow = dtInformes.NewRow
            drInfo.Item("numerico2") = FormatNumber(dtrListado.Item("totalVentas"), numDecimales)

            drInfo.Item("texto4") = dtrListado.Item("NombreEmpleado")
            drInfo.Item("texto5") = anyo2

            If mes1 > -1 Then
                drInfo.Item("texto5") = ObtenerNombreMesXNumero(mes1) & " - " & anyo2
            End If
            dtInformes.Rows.Add(drInfo)
        End While

        ' Inserts every row gathered from both years in one pass.
        dadInformes.Update(dtInformes)
        ' Sets the company name and the first year's period on every row; the UPDATE has no WHERE
        ' clause.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                                "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' The comparison title is used as given, with no period appended, and the axis labels are
        ' fixed text.
        bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & "', texto31= 'Empleados', texto32= 'Importe'")

    End Sub

End Class
