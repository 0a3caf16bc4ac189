' Builds appointment and voucher listings by filling the "informes" table on the report connection
' and then opening an embedded RDLC report over that table. Each public Crear method makes a fresh
' instance with the same connections and copies the filter values onto it. It starts that
' instance's private loader on a separate thread and pumps UI messages behind a wait window until
' the thread ends. Each loader empties informes, adds rows built from the main database, and then
' writes the company data, title and date range onto every row. The WPF variants load the
' ListadosWPF assembly by reflection for their wait and no-data windows, and fall back to the
' WinForms forms when that fails.
Imports Utilidades
Imports System.Data.OleDb
Imports CapaNegocio
Imports System.Threading
Imports System.Reflection

Public Class Listados_Agenda_Bonos
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim Emp_Cif As String = ""
    ''' <summary>
    ''' Holds the CIF and address joined by the constructor; the loaders write it into TEXTO34 of
    ''' every report row.
    ''' </summary>
    Public espacio As String = ""
    Dim conexionInformes As OleDbConnection
    Dim bd As ConexionBD
    Dim bdInformes As ConexionBD
    Dim tipo_Programa As String
    Dim migracion As Boolean
    Private conexion As OleDbConnection
    Private posicionEspera As Point
    Private tamañoEspera As Size
    Private colorEspera As Colorear
    Private tamEspera As Redimensionar
    Private idiomaTrad As String
    ''' <summary>
    ''' The instance whose private loader runs on the worker thread; the filter fields below are set
    ''' on this instance, not on the caller.
    ''' </summary>
    Dim mCargarDatos As Listados_Agenda_Bonos
    Dim mThreadCarga As Thread
    Dim tiendaSel As String
    Dim desde As DateTime
    Dim hasta As DateTime
    Dim modo As String
    Dim Activos As Boolean
    ''' <summary>
    ''' Format used to write dates between # delimiters in the SQL text; the constructor switches it
    ''' to yyyyMMdd for server connections.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"
    Dim bdAzure As Boolean = False

    ''' <summary>
    ''' Stores the connections and the wait-window layout, which the clones in the Crear methods
    ''' receive unchanged, and then reads company data from opciones.
    ''' </summary>
    Public Sub New(ByVal _conexion As OleDbConnection, ByVal _conexionInformes As OleDbConnection, ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _colorEspera As Colorear, ByVal _tamEspera As Redimensionar, ByVal _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean)
        bd = New ConexionBD(_conexion)
        bdInformes = New ConexionBD(_conexionInformes)
        conexionInformes = _conexionInformes
        tipo_Programa = _tipo_programa
        migracion = _migracion

        conexion = _conexion
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = _colorEspera
        tamEspera = _tamEspera
        idiomaTrad = _idiomaTrad

        ' Only the first row of opciones is used; if there is none, the three company fields keep
        ' their empty defaults.
        Dim dtrDatos As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion, CIF, modulofacturas from opciones")
        If dtrDatos.Read Then
            Emp_Nombre = IIf(IsDBNull(dtrDatos("nombre")), "", dtrDatos("nombre"))
            Emp_Dir = IIf(IsDBNull(dtrDatos("direccion")), "", dtrDatos("direccion"))
            Emp_Cif = IIf(IsDBNull(dtrDatos("CIF")), "", dtrDatos("CIF"))

        End If
        ' For example, CIF "X1" and address "Calle 1" give "X1 -  Calle 1", with two spaces after
        ' the hyphen.
        espacio = Emp_Cif & " -  " & Emp_Dir


        ' A connection string containing "tcp:" or "server=" (compared in lower case) marks a
        ' server database, and dates are then written as yyyyMMdd instead of MM/dd/yyyy.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server=") Then
            'App de azure
            bdAzure = True
            formatoFecha = "yyyyMMdd"
        End If

    End Sub


    ''' <summary>
    ''' Shows frmEspera modally first, so the data check only runs after that form closes. An empty
    ''' informes table leads to frmNoHayDatos instead of the report.
    ''' </summary>
    Private Sub MostrarReport(ByVal rpt As String)
        Dim frmA As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        frmA.ShowDialog()

        If HayDatos(bdInformes) Then
            Dim frm As New frmGrafico(conexionInformes)
            frm.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            frm.Show()
        Else

            Dim frm As New frmNoHayDatos
            ' Centres the form over the wait area; with Y = 100, height 400 and a form height of
            ' 200, Top = 100 + (200 - 100) = 200.
            frm.Top = posicionEspera.Y + ((tamañoEspera.Height / 2) - (frm.Height / 2))
            frm.Left = posicionEspera.X + ((tamañoEspera.Width / 2) - (frm.Width / 2))
            frm.BackColor = colorEspera.ObtenercolorHijo
            frm.Show()
        End If

    End Sub

    ''' <summary>
    ''' The modo string selects the listing (1 pending, 2 deleted, 3 absent, 4 modified); the loader
    ''' compares it with those numbers.
    ''' </summary>
    Public Sub CrearListadoCitas(ByVal modo As String, ByVal desde As DateTime, ByVal hasta As DateTime, ByVal tiendaSel As String)

        ' The clone reruns the constructor, including the opciones query, so the worker thread
        ' reads only its own fields.
        mCargarDatos = New Listados_Agenda_Bonos(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.modo = modo
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoCitas)
        mThreadCarga.Start()

        Dim fEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        fEspera.Show()


        Dim _exit As Boolean
        ' Keeps the UI responsive with DoEvents while the loader runs; on the first pass that
        ' finds the thread finished, it closes the wait form and leaves the loop.
        Do
            _exit = mThreadCarga.IsAlive()
            Application.DoEvents()
            If Not _exit Then
                fEspera.Cerrar()
            End If

        Loop Until _exit = False

        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.Agenda.rdlc")
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and reads tiendaSel, desde, hasta and modo from this clone's
    ''' fields.
    ''' </summary>
    Private Sub CrearListadoCitas()
        Dim sSQL As String
        Dim reader As DataTableReader
        Dim titulo As String = ""

        ' Removes every earlier report row, because the report shows the whole informes table.
        bdInformes.GrabacionBD("Delete * from informes")

        Dim dtRecep As New DataTable
        ' Fill brings in the column schema of informes, so NewRow has the texto, memo, fecha and
        ' numerico columns; the command builder supplies the INSERT that Update uses later.
        Dim adRecep As New OleDbDataAdapter("Select * from informes", conexionInformes)

        Dim cbRecep As New OleDbCommandBuilder(adRecep)
        adRecep.InsertCommand = cbRecep.GetInsertCommand(True)
        adRecep.Fill(dtRecep)

        ' Starts at -1 so that, in modo 4, the first appointment is treated as new unless its
        ' num_cita is itself -1.
        Dim num_cita As Long = -1
        ' Shared query for modes 1, 2 and 4. Mode 3 replaces it, and any other modo keeps it with
        ' no state filter and an empty title.
        sSQL = "Select agenda.*, " & _
        "       empleados.nombre as nomEmp, " & _
        "       empleados.apellidos as apeemp, " & _
        "       clientes.nombre & ' ' & clientes.apellidos as nomcliente, " & _
        "       servicios.nombre as nomServicio " & _
            " from ((agenda inner join empleados on agenda.empleado = empleados.codigo) left join clientes on agenda.cliente = clientes.codigo)" & _
            " left join servicios on servicios.codigo = agenda.servicio" & _
            " where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# "

        ' like '%X' matches shops whose code ends in X; doubling single quotes keeps the literal
        ' intact.
        If tiendaSel.Length > 0 Then
            sSQL = sSQL & "   and agenda.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If

        If modo = 1 Then
            titulo = "Listado de Citas Pendientes"
            sSQL = sSQL & " and anulado = 0"
        ElseIf modo = 2 Then
            titulo = "Listado de Citas Eliminadas"
            sSQL = sSQL & " and anulado = -1"
        ElseIf modo = 3 Then
            titulo = "Listado de Citas Ausentes"
            ' Absent appointments are those whose client has no invoice in the same date range;
            ' cliente > 0 leaves out appointments without a client.
            sSQL = "Select agenda.*, " & _
                   "       empleados.nombre as nomEmp, " & _
                   "       empleados.apellidos as apeemp, " & _
                   "       clientes.nombre & ' ' & clientes.apellidos as nomcliente, " & _
                   "       servicios.nombre as nomServicio " & _
                   " from ((agenda inner join empleados on agenda.empleado = empleados.codigo) left join clientes on agenda.cliente = clientes.codigo)" & _
                   " left join servicios on servicios.codigo = agenda.servicio" & _
                   " where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# " & _
                   "  and agenda.cliente not in (select cliente from cabecera_factura where fechaVenta between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#) " & _
                   "  and agenda.cliente > 0 "
            If tiendaSel.Length > 0 Then
                sSQL = sSQL & "   and agenda.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
            End If

            ' The shop and state filters are appended after the rebuilt query, because it replaced
            ' the one that already carried them.
            sSQL = sSQL & " and anulado = 0 and agenda.servicio <> 0"
        ElseIf modo = 4 Then
            titulo = "Listado de Citas Modificadas"
            sSQL = sSQL & " and anulado = 0 and modificado = 1"
        End If

        ' In modo 4 the num_cita check compares only with the previous row, so one extra row is
        ' added per run of consecutive rows sharing a num_cita.
        sSQL = sSQL & " order by fecha,hora_inicio"


        reader = bd.ConsultaBD_DataTableReader(sSQL)
        While reader.Read
            Dim blnGrabar As Boolean = True
            If modo = 3 Then
                ' In modo 3, a row is dropped when CitaUtilizada returns True for its client, date
                ' and service.
                If CitaUtilizada(bd, reader("cliente"), reader("fecha"), reader("servicio")) = True Then
                    blnGrabar = False
                End If
            End If
            If blnGrabar = True Then
                Dim drRecep As DataRow = dtRecep.NewRow()
                drRecep("texto1") = IIf(IsDBNull(reader("nomCliente")), "", reader("nomCliente"))
                ' Appointments without a service (code 0) show their motivo text in memo1.
                If reader("servicio") <> 0 Then
                    drRecep("memo1") = reader("nomServicio")
                Else
                    drRecep("memo1") = reader("motivo")
                End If
                ' texto24 carries only the start time as HH:mm, while fecha2 keeps the full value.
                drRecep("texto24") = Format(reader("hora_inicio"), "HH:mm")
                drRecep("texto22") = reader("nomemp")
                drRecep("texto21") = reader("num_cita")
                drRecep("Fecha1") = reader("fecha")
                drRecep("fecha2") = reader("hora_inicio")
                dtRecep.Rows.Add(drRecep)
            End If
            If modo = 4 Then
                ' The extra deleted-services row is added only when the appointment number changes
                ' and at least one deleted service name was found.
                If reader("num_cita") <> num_cita Then
                    num_cita = reader("num_cita")
                    Dim strServiciosElimindos As String = ObtenerServiciosEliminados(bd, num_cita)
                    If strServiciosElimindos.Length > 0 Then
                        Dim drRecep2 As DataRow = dtRecep.NewRow()
                        drRecep2("texto1") = IIf(IsDBNull(reader("nomCliente")), "", reader("nomCliente"))
                        ' memo1 of the extra row is filled only when the appointment has a
                        ' service, so appointments without one get that row with an empty memo1.
                        If reader("servicio") <> 0 Then
                            drRecep2("memo1") = strServiciosElimindos

                        End If
                        drRecep2("texto24") = Format(reader("hora_inicio"), "HH:mm")
                        drRecep2("texto22") = reader("nomemp")
                        drRecep2("texto21") = reader("num_cita")
                        drRecep2("Fecha1") = reader("fecha")
                        drRecep2("fecha2") = reader("hora_inicio")
                        dtRecep.Rows.Add(drRecep2)

                    End If
                End If
            End If
        End While
        reader.Close()
        ' Sends every new row as an INSERT in one call, after the reader has been closed.
        adRecep.Update(dtRecep)

        ' With no WHERE clause, this writes the header texts onto every row that was just
        ' inserted.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                               "                    TEXTO34= '" & Replace(espacio, "'", "''") & "', " & _
                               "                    texto30= '" & titulo & "', " & _
                               "                    texto2= 'Desde: " & Format(desde, "dd/MM/yyyy") & " Hasta: " & Format(hasta, "dd/MM/yyyy") & "'")

        ' The shop line in texto33 is written only when migracion is True.
        If migracion = True Then
            bdInformes.GrabacionBD("update informes set texto33= 'Tienda = " & Replace(tiendaSel, "'", "''") & "'")
        End If
    End Sub

    Private Function ObtenerServiciosEliminados(ByVal bd As ConexionBD, ByVal numcita As Long) As String
        ' El campo 'eliminados' guarda los códigos de los servicios eliminados separados por "/"

        Dim EliminadoServicio As String = ""
        ' Reads only the first agenda row for the given num_cita.
        Dim sSQL As String = "Select agenda.*, " & _
       "       empleados.nombre as nomEmp, " & _
       "       empleados.apellidos as apeemp, " & _
       "       clientes.nombre & ' ' & clientes.apellidos as nomcliente, " & _
       "       servicios.nombre as nomServicio " & _
            " from ((agenda inner join empleados on agenda.empleado = empleados.codigo) left join clientes on agenda.cliente = clientes.codigo)" & _
            " left join servicios on servicios.codigo = agenda.servicio" & _
            " where num_cita=" & numcita
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        If dr.Read Then
            Dim serviciosEliminados As String = CStr(IIf(IsDBNull(dr("eliminados")), String.Empty, dr("eliminados")))

            If Not String.IsNullOrEmpty(serviciosEliminados) Then
                ' Keeps only the parts that parse as Long; for example, "12/ab/7/" becomes {"12",
                ' "7"} and the query uses IN (12,7).
                Dim arrayEliminados2() As String = serviciosEliminados.Split("/"c).Where(Function(c) Long.TryParse(c, Nothing)).ToArray()
                ' Returns "" when there is no row, the field is null or empty, or no part is
                ' numeric.
                If arrayEliminados2.Length > 0 Then
                Dim serviciosEliminadosString2 As String = String.Join(",", arrayEliminados2)
                Dim sqlServiciosEliminados As String = "SELECT nombre FROM servicios WHERE codigo IN (" & serviciosEliminadosString2 & ")"
                Dim dtServiciosEliminados As DataTable = bd.ConsultaBD_DataTable(sqlServiciosEliminados)
                Dim nombresServiciosEliminados = (From row In dtServiciosEliminados Select nombre = row("nombre").ToString()).ToArray()
                Dim nombresConComas As String = String.Join(", ", nombresServiciosEliminados)
                ' For example, names Corte and Tinte give "Serv. Eliminados Corte, Tinte", in the
                ' order the query returns them.
                EliminadoServicio = "Serv. Eliminados " + nombresConComas
                End If


            End If
        End If

        dr.Close()
        Return EliminadoServicio
    End Function

    ''' <summary>
    ''' Follows the same thread-and-wait pattern as CrearListadoCitas, passing Activos and the shop
    ''' to the clone.
    ''' </summary>
    Public Sub CrearListadoBonos(ByVal Activos As Boolean, ByVal tiendaSel As String)

        mCargarDatos = New Listados_Agenda_Bonos(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.Activos = Activos
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoBonos)
        mThreadCarga.Start()

        Dim fEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        fEspera.Show()


        Dim _exit As Boolean
        Do
            _exit = mThreadCarga.IsAlive()
            Application.DoEvents()

            If Not _exit Then
                fEspera.Cerrar()
            End If

        Loop Until _exit = False

        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.Bonos.rdlc")
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and adds one row per consumption group of each voucher, or a
    ''' single row when a voucher has no consumption.
    ''' </summary>
    Private Sub CrearListadoBonos()

        Dim sSQL As String
        Dim reader, reader2 As DataTableReader
        Dim titulo As String = ""

        bdInformes.GrabacionBD("Delete * from informes")

        Dim dtRecep As New DataTable
        Dim adRecep As New OleDbDataAdapter("Select * from informes", conexionInformes)

        Dim cbRecep As New OleDbCommandBuilder(adRecep)
        adRecep.InsertCommand = cbRecep.GetInsertCommand(True)
        adRecep.Fill(dtRecep)

        ' The date window is relative to today: fecha_desde within the last 365 days, or
        ' fecha_hasta on or before today.
        sSQL = "Select cabecera_bonos.*, " & _
        "       clientes.nombre, " & _
        "       clientes.apellidos, " & _
        "       servicios.nombre as nomServ, " & _
        "       familias.nombre as nomFam " & _
            "  from ((cabecera_bonos inner join clientes on cabecera_bonos.cliente = clientes.codigo) " & _
            "       left join servicios on cabecera_bonos.servicio = servicios.codigo) " & _
            "        left join familias on cabecera_bonos.familia = familias.codigo " & _
            " where (fecha_desde >= #" & Format(DateTime.Now.AddDays(-365), formatoFecha) & "# or fecha_hasta <= #" & Format(DateTime.Now, formatoFecha) & "#)" & ""
        If tiendaSel <> "" Then
            sSQL = sSQL & "   and cabecera_bonos.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If

        ' estado 0 is listed as active and -1 as expired, matching the titles set here.
        If Activos = True Then
            titulo = "Listado de Bonos Activos"
            sSQL = sSQL & " and cabecera_bonos.estado = 0"
        Else
            titulo = "Listado de Bonos Caducados"
            sSQL = sSQL & " and cabecera_bonos.estado = -1"
        End If
        reader = bd.ConsultaBD_DataTableReader(sSQL)
        While reader.Read
            Dim blrExiste As Boolean = False
            Dim numConsumo As Integer = 1
            ' Groups the voucher's consumption by date and employee, so each distinct pair yields
            ' one row with its own count.
            sSQL = "Select fecha_consumo, " & _
                   "       empleados.nombre as nomemp, " & _
                   "       empleados.apellidos as apeemp, " & _
                   "       count(fecha_consumo) as cantidadDetalles " & _
                   "  from detalle_bono inner join empleados on empleados.codigo = detalle_bono.empleado " & _
                   " where num_bono = " & reader("numbono")
            If tiendaSel <> "" Then
                sSQL = sSQL & "   and detalle_bono.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
            End If
            sSQL = sSQL & " group by fecha_consumo, " & _
                   "          empleados.nombre, " & _
                   "          empleados.apellidos"

            reader2 = bd.ConsultaBD_DataTableReader(sSQL)

            ' Numbers the rows of one voucher as "Consumo 1", "Consumo 2" and so on; numConsumo
            ' restarts at 1 for each voucher.
            While reader2.Read
                blrExiste = True

                Dim drRecep As DataRow = dtRecep.NewRow()
                drRecep("texto21") = reader("numbono")
                drRecep("Fecha1") = reader("fecha_alta")
                drRecep("texto1") = reader("nombre") & " " & reader("Apellidos")
                If reader("servicio") <> 0 Then
                    drRecep("memo1") = reader("nomServ")
                End If

                ' When both service and family are non-zero, the family name overwrites the
                ' service name in memo1.
                If reader("familia") <> 0 Then
                    drRecep("memo1") = reader("nomFam")
                End If

                drRecep("numerico1") = reader("num_sesiones")
                ' Holds the count for this date-and-employee group, not the voucher's total.
                drRecep("numerico2") = reader2("cantidadDetalles")

                drRecep("texto23") = "Consumo " & numConsumo
                drRecep("fecha2") = reader2("fecha_consumo")
                ' Employee name plus the first letter of the surname; for example, "X" and "Yz"
                ' give "X Y.".
                drRecep("texto22") = reader2("nomemp") & " " & Left(CStr(reader2("apeemp")), 1) & "."
                numConsumo = numConsumo + 1
                dtRecep.Rows.Add(drRecep)
            End While
            ' A voucher with no consumption still appears once, with a count of 0 and blank
            ' consumption texts.
            If blrExiste = False Then
                Dim drRecep As DataRow = dtRecep.NewRow()
                drRecep("texto21") = reader("numbono")
                drRecep("Fecha1") = reader("fecha_alta")
                drRecep("texto1") = reader("nombre") & " " & reader("Apellidos")
                If reader("servicio") <> 0 Then
                    drRecep("memo1") = reader("nomServ")
                End If

                If reader("familia") <> 0 Then
                    drRecep("memo1") = reader("nomFam")
                End If

                drRecep("numerico1") = reader("num_sesiones")
                drRecep("numerico2") = 0
                drRecep("texto23") = ""
                drRecep("texto22") = ""
                dtRecep.Rows.Add(drRecep)
            End If
        End While
        adRecep.Update(dtRecep)

        ' texto2 shows the same 365-day window that the query used, formatted as dd/MM/yyyy.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                               "                    TEXTO34= '" & Replace(espacio, "'", "''") & "', " & _
                               "                    texto30= '" & titulo & "', " & _
                               "                    texto2= 'Desde: " & Format(DateTime.Now.AddDays(-365), "dd/MM/yyyy") & " Hasta: " & Format(DateTime.Now, "dd/MM/yyyy") & "'")

        If migracion = True Then
            bdInformes.GrabacionBD("update informes set texto33= 'Tienda = " & Replace(tiendaSel, "'", "''") & "'")
        End If
    End Sub

    ''' <summary>
    ''' Uses the same loader as CrearListadoCitas; the background thread does not keep the process
    ''' alive if the application closes.
    ''' </summary>
    Public Sub CrearListadoCitasWPF(ByVal modo As String, ByVal desde As DateTime, ByVal hasta As DateTime, ByVal tiendaSel As String)

        mCargarDatos = New Listados_Agenda_Bonos(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.modo = modo
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoCitas)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        ' Returns only after the loader thread has finished, so the report is opened over complete
        ' data.
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")

        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.Agenda.rdlc")
    End Sub

    Public Sub CrearListadoBonosWPF(ByVal Activos As Boolean, ByVal tiendaSel As String)

        mCargarDatos = New Listados_Agenda_Bonos(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.Activos = Activos
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoBonos)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()

        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")

        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.Bonos.rdlc")
    End Sub

    ''' <summary>
    ''' Shows the WPF wait window or, if that cannot be created, frmEspera. It pumps messages until
    ''' the loader thread ends, then closes whichever window was opened.
    ''' </summary>
    Private Sub EsperarThreadConBarraWpf(ByVal titulo As String, ByVal descripcion As String)
        Dim ventanaEspera As Object = MostrarEsperaWpfListados(titulo, descripcion)
        Dim formEspera As frmEspera = Nothing

        If ventanaEspera Is Nothing Then
            formEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
            formEspera.Show()
        End If

        ' With no thread started, it closes the window straight away.
        If mThreadCarga IsNot Nothing Then
            Do While mThreadCarga.IsAlive()
                Application.DoEvents()
            Loop
        End If

        If ventanaEspera IsNot Nothing Then
            CerrarEsperaWpfListados(ventanaEspera)
        ElseIf formEspera IsNot Nothing Then
            formEspera.Cerrar()
        End If

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' When no WPF window can be shown, falls back to frmEspera opened modally with the migration
    ''' flag set to True; otherwise it opens and closes the WPF window after one DoEvents pass.
    ''' </summary>
    Private Sub MostrarPreparacionInformeWpf()
        Dim ventanaEspera As Object = MostrarEsperaWpfListados("Preparando informe", "Espere mientras se prepara el informe...")
        If ventanaEspera Is Nothing Then
            Dim frmA As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
            frmA.ShowDialog()
            Return
        End If

        Application.DoEvents()
        CerrarEsperaWpfListados(ventanaEspera)
    End Sub

    ''' <summary>
    ''' The WPF wait window stays open while HayDatos runs and is closed before the report or the
    ''' no-data window appears. In the fallback, the modal frmEspera must close before the check
    ''' runs.
    ''' </summary>
    Private Sub MostrarReportWPF(ByVal rpt As String)
        Dim ventanaEspera As Object = MostrarEsperaWpfListados("Preparando informe", "Espere mientras se prepara el informe...")
        If ventanaEspera Is Nothing Then
            Dim frmA As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
            frmA.ShowDialog()
        Else
            Application.DoEvents()
        End If

        If HayDatos(bdInformes) Then
            If ventanaEspera IsNot Nothing Then
                CerrarEsperaWpfListados(ventanaEspera)
            End If

            Dim frm As New frmGrafico(conexionInformes)
            frm.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            frm.Show()
        Else

            If ventanaEspera IsNot Nothing Then
                CerrarEsperaWpfListados(ventanaEspera)
            End If

            ' frmNoHayDatos is used only when the WPF no-data window could not be created and
            ' shown.
            If MostrarNoHayDatosWpfListados() = False Then
                Dim frm As New frmNoHayDatos
                frm.Top = posicionEspera.Y + ((tamañoEspera.Height / 2) - (frm.Height / 2))
                frm.Left = posicionEspera.X + ((tamañoEspera.Width / 2) - (frm.Width / 2))
                frm.BackColor = colorEspera.ObtenercolorHijo
                frm.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the shown ReportWaitWindow instance, or Nothing on any failure, so that callers fall
    ''' back to frmEspera.
    ''' </summary>
    Private Function MostrarEsperaWpfListados(ByVal titulo As String, ByVal descripcion As String) As Object
        Try
            Dim ensamblado As Assembly = CargarEnsambladoListadosWpf()
            If ensamblado Is Nothing Then
                Return Nothing
            End If

            ' Neither call throws for a missing type, and both ignore case; the second name covers
            ' a type defined without the ListadosWPF root namespace.
            Dim tipo As Type = ensamblado.GetType("ListadosWPF.Views.ReportWaitWindow", False, True)
            If tipo Is Nothing Then
                tipo = ensamblado.GetType("Views.ReportWaitWindow", False, True)
            End If

            If tipo Is Nothing Then
                Return Nothing
            End If

            Dim instancia As Object = Activator.CreateInstance(tipo)
            ' If Configurar or Show does not exist, InvocarMetodoWpf returns Nothing and the
            ' instance is still returned.
            InvocarMetodoWpf(instancia, "Configurar", New Object() {titulo, descripcion})
            InvocarMetodoWpf(instancia, "Show", Nothing)
            Return instancia
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Any exception from Cerrar is swallowed, so closing never interrupts the report flow.
    ''' </summary>
    Private Sub CerrarEsperaWpfListados(ByVal ventana As Object)
        If ventana Is Nothing Then
            Return
        End If

        Try
            InvocarMetodoWpf(ventana, "Cerrar", Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the window was created and Show was invoked without an exception.
    ''' </summary>
    Private Function MostrarNoHayDatosWpfListados() As Boolean
        Try
            Dim ensamblado As Assembly = CargarEnsambladoListadosWpf()
            If ensamblado Is Nothing Then
                Return False
            End If

            Dim tipo As Type = ensamblado.GetType("ListadosWPF.Views.ReportNoDataWindow", False, True)
            If tipo Is Nothing Then
                tipo = ensamblado.GetType("Views.ReportNoDataWindow", False, True)
            End If

            If tipo Is Nothing Then
                Return False
            End If

            Dim instancia As Object = Activator.CreateInstance(tipo)
            InvocarMetodoWpf(instancia, "Configurar", New Object() {"No hay datos", "No hay datos para ser mostrados"})
            InvocarMetodoWpf(instancia, "Show", Nothing)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks first for an assembly already loaded under that name, then for the DLL in the base,
    ''' startup and current directories, and finally loads it by name. Any exception yields Nothing.
    ''' </summary>
    Private Function CargarEnsambladoListadosWpf() As Assembly
        Try
            For Each ensamblado As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If String.Equals(ensamblado.GetName().Name, "ListadosWPF", StringComparison.OrdinalIgnoreCase) Then
                    Return ensamblado
                End If
            Next

            For Each rutaPosible As String In New String() {
                IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ListadosWPF.dll"),
                IO.Path.Combine(Application.StartupPath, "ListadosWPF.dll"),
                IO.Path.Combine(Environment.CurrentDirectory, "ListadosWPF.dll")}
                If IO.File.Exists(rutaPosible) Then
                    Return Assembly.LoadFrom(rutaPosible)
                End If
            Next

            Return Assembly.Load("ListadosWPF")
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds a public instance method by name, ignoring case; missing arguments become an empty
    ''' array and a missing method returns Nothing. A name matching several overloads makes
    ''' GetMethod throw, which each caller catches.
    ''' </summary>
    Private Function InvocarMetodoWpf(ByVal instancia As Object, ByVal nombreMetodo As String, ByVal argumentos() As Object) As Object
        If instancia Is Nothing Then
            Return Nothing
        End If

        If argumentos Is Nothing Then
            argumentos = New Object() {}
        End If

        Dim metodo As MethodInfo = instancia.GetType().GetMethod(nombreMetodo, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If metodo Is Nothing Then
            Return Nothing
        End If
        Return metodo.Invoke(instancia, argumentos)
    End Function
End Class
