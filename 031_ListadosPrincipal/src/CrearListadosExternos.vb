' Builds sales-by-zone chart reports and a stock audit report by filling the shared informes table
' on a worker thread and then opening a report viewer. GraficosVentasZonas.MostrarVentasXZonas
' sets up a second instance with the period and starts its CrearListadoVentasXZonas on a thread.
' While that thread runs, a waiting form is shown and UI messages keep being processed. The loader
' empties informes and adds per-zone invoice and receipt totals, first from an earlier database
' file when a migration date is recorded, then from the current database. It then writes the
' company name, period and titles onto every row, and the chart form reads informes through the
' rdlc chosen by formato. CrearListadoExternos uses the same thread-and-wait pattern with
' Generales for the stock audit.
Imports System.IO
Imports System.Data.OleDb
Imports System.Threading
Imports Microsoft.Reporting.WinForms
Imports UtilidadesNet
Imports System.Globalization
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class GraficosVentasZonas
     
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim bd As ConexionNet
    Dim bdInformes As ConexionNet
    Dim migracion As Boolean
    Dim conexion As OleDbConnection
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As ColorearNet
    Dim tamEspera As RedimensionarNet
    Dim idiomaTrad As String
    ''' <summary>
    ''' The loading instance created by MostrarVentasXZonas; the worker thread runs its
    ''' CrearListadoVentasXZonas and reads that instance's own period fields.
    ''' </summary>
    Dim mCargarDatos As GraficosVentasZonas
    Dim mThreadCarga As Thread
    Dim desde As Date
    Dim hasta As Date
    Dim anyo1 As Integer
    Dim anyo2 As Integer
    ''' <summary>
    ''' mes1 holds a month number, while -1 (any value not above -1) selects the whole of anyo1 in
    ''' both the date range and every query filter.
    ''' </summary>
    Dim mes1 As Integer
    Dim mes2 As Integer
    Dim list_completo As Boolean
    Dim titulo As String
    Dim comparacion As Boolean = False
    Dim empleado As Empleado
    Private ChilePeru As Boolean = False
    ''' <summary>
    ''' Both fields are set only when relaciones_fijas holds a non-empty FechaMigracion value, and
    ''' only HaMigrado decides whether the earlier database is read.
    ''' </summary>
    Dim fechaMigracion As Date
    Dim HaMigrado As Boolean = False

    ''' <summary>
    ''' Reads the globals con, conexionInformes, col and tam, so those must be initialised before
    ''' any instance is built, including the one MostrarVentasXZonas creates for loading.
    ''' </summary>
    Sub New(ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _idiomaTrad As String, ByVal _migracion As Boolean)
        bd = New ConexionNet(con)
        bdInformes = New ConexionNet(conexionInformes)
        migracion = _migracion
        conexion = con
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = col
        tamEspera = tam
        idiomaTrad = _idiomaTrad
        Dim datosEmpresa As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas from opciones")
        ' Only the first opciones row is used; a DBNull name or address becomes an empty string,
        ' and with no row both stay empty.
        If datosEmpresa.Read Then
            Emp_Nombre = IIf(IsDBNull(datosEmpresa.Item("nombre")), "", datosEmpresa.Item("nombre"))
            Emp_Dir = IIf(IsDBNull(datosEmpresa.Item("direccion")), "", datosEmpresa.Item("direccion"))
        End If
        '------------------COMPROBAR SI PUEDE ENTRAR Y SI LA APP ESTA CONFIGURADA PARA PERU O CHILE----------------------------------------
        ChilePeru = Me.EsChilePeru
        datosEmpresa = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If datosEmpresa.Read Then
            If Not IsDBNull(datosEmpresa.Item("datoa")) Then
                If datosEmpresa.Item("datoa").ToString.Length > 0 Then
                    ' The text must match dd/MM/yyyy exactly; text in any other layout makes
                    ' ParseExact throw, and nothing here catches it.
                    fechaMigracion = Date.ParseExact(datosEmpresa.Item("datoa"), "dd/MM/yyyy", DateTimeFormatInfo.InvariantInfo)
                    HaMigrado = True
                End If
            End If
        End If
        datosEmpresa.Close()
    End Sub
    ''' <summary>
    ''' Any failure (missing table, empty result) leaves the result
    ''' False. Only the first row of ConfiguracionRegional is checked, and case is ignored.
    ''' </summary>
    Private Function EsChilePeru() As Boolean
        On Error GoTo Fallo
        Dim resul As Boolean = False
        Dim NombreTablaTraduccion As String
        NombreTablaTraduccion = "Select bandera,nombre from ConfiguracionRegional"

        Dim rsTablaTraduccion As DataTableReader = bd.ConsultaBD_DataTableReader(NombreTablaTraduccion)
        If rsTablaTraduccion.Read Then
            If Not IsDBNull(rsTablaTraduccion.Item("nombre")) Then
                If UCase(rsTablaTraduccion.Item("nombre")) = "CHILE" Or UCase(rsTablaTraduccion.Item("nombre")) = "PERU" Then
                    resul = True
                End If
            End If
        End If
        On Error GoTo 0
        Return resul
Fallo:
        Return False
    End Function
    ''' <summary>
    ''' formato selects the embedded chart layout: "BARRAS" or "PUNTOS"; any other value leaves
    ''' ReportEmbeddedResource unset before the form is shown.
    ''' </summary>
    Sub MostrarVentasXZonas(ByVal _titulo As String, ByVal _empleado As Empleado, ByVal _anyo As Integer, _mes As Integer, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato As String)

        ' A fresh instance does the loading so the worker thread reads only its own fields; its
        ' constructor queries the company name and migration date again. Fields not set here keep
        ' their defaults.
        mCargarDatos = New GraficosVentasZonas(posicionEspera, tamañoEspera, idiomaTrad, migracion)
        mCargarDatos.anyo1 = _anyo
        mCargarDatos.mes1 = _mes
        ' For _mes = 3, desde is the first of March and hasta is desde plus one month minus one
        ' day, the last day of March; for _mes = -1, desde is the first of January and adding
        ' twelve months minus one day gives the last day of December.
        mCargarDatos.desde = New Date(_anyo, If(_mes > -1, _mes, 1), 1)
        mCargarDatos.hasta = mCargarDatos.desde.AddMonths(If(_mes > -1, 1, 12)).AddDays(-1)
        mCargarDatos.list_completo = List_Completo
        mCargarDatos.titulo = _titulo
        mCargarDatos.empleado = _empleado

        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXZonas)
        mThreadCarga.Start()

        Dim CrearListado As New frmEspera(con, Me.posicionEspera, Me.tamañoEspera, col, tam, Principal.idioma, False)
        CrearListado.Show()
        Dim Carga As Boolean = True
        ' Polls the thread and calls DoEvents so the waiting form keeps repainting; once IsAlive
        ' turns False the form is closed and the loop ends.
        Do
            Carga = Me.mThreadCarga.IsAlive
            Application.DoEvents()
            If Carga = False Then
                CrearListado.Cerrar()
            End If
        Loop While Carga = True

        ' This second waiting form is shown modally with the True flag, so the chart form is not
        ' created until it is closed.
        CrearListado = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
        CrearListado.ShowDialog()


        ' The chart form is shown without blocking and reports on whatever rows the loader left in
        ' informes.
        Dim verListado As New frmGraficoEstadisticas

        Select Case formato
            Case "BARRAS"
                verListado.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombreBarrasSinFechas.rdlc"
            Case "PUNTOS"
                verListado.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados_Principal.GraficoXNombrePuntosSinFechas.rdlc"
        End Select

        verListado.Show()


    End Sub
    ''' <summary>
    ''' Runs on the worker thread, so it must not touch forms. All rows are collected in one
    ''' DataTable and inserted through a data adapter. The period texts are then applied to the
    ''' whole table with UPDATE statements.
    ''' </summary>
    Private Sub CrearListadoVentasXZonas()
        Dim sql As String = ""
        ' Clearing informes first keeps rows from an earlier report out of this chart and also out
        ' of the table-wide UPDATEs at the end.
        bdInformes.GrabacionBD("Delete from informes")
        Dim rsInformes As DataTableReader
        Dim dt As New DataTable
        ' The command builder generates the INSERT used by Update; GetInsertCommand(True) names
        ' parameters after the columns.
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)

        ' informes was just emptied, so Fill brings in the column schema that NewRow needs and no
        ' rows.
        da.Fill(dt)
        'Obtener las ventas del Año anterior migrado
        'obtener las ventas del año actual
        Dim bdAnterior As ConexionNet
        If HaMigrado Then
            Dim nombreBD As String = ObtenerNombreBDAnterior()
            Dim Ruta As String = Application.StartupPath
            ' When tipo_programa maps to no file name, the path ends in the fotos folder itself;
            ' File.Exists returns False for a directory, so the earlier-database block is skipped.
            If File.Exists(Ruta & "\fotos\" & nombreBD) Then
                Dim conexionAnt As OleDbConnection
                Dim cadenaConexion As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombreBD & ";" & "Jet OLEDB:Database Password=<DB_PASSWORD>;"
                conexionAnt = New OleDbConnection(cadenaConexion)
                If conexionAnt.State = ConnectionState.Closed Then
                    conexionAnt.Open()
                End If
                ' Queries in this block read the earlier database through bdAnterior; results go
                ' into the same DataTable as the current totals.
                bdAnterior = New ConexionNet(conexionAnt)


                '*******************************************************
                ' FACTURAS
                '*******************************************************

                sql = "Select sum(cabecera_factura.total) as totalVentas, salones.Nombre  " & _
                    " from cabecera_factura inner join salones on cabecera_factura.zona_venta = salones.codigo  where year(cabecera_Factura.fechaventa) = " & anyo1
                ' The month filter is added only for a specific month; with mes1 = -1 the whole
                ' year is summed.
                If mes1 > -1 Then
                    sql &= " and month(cabecera_factura.fechaventa) = " & mes1
                End If
                ' The inner join keeps only sales whose zona_venta matches a salones code; rows
                ' with zona_venta <= 0 are picked up by the next query.
                sql &= " group by salones.Nombre"

                rsInformes = bdAnterior.ConsultaBD_DataTableReader(sql)
                While rsInformes.Read
                    Dim filaInforme As DataRow = dt.NewRow
                    ' FormatNumber produces text with Principal.numDecimales decimals using the
                    ' current culture's separators, and that text is what numerico2 receives.
                    filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
                    filaInforme.Item("texto4") = rsInformes.Item("Nombre")
                    dt.Rows.Add(filaInforme)
                End While
                rsInformes.Close()

                sql = "Select sum(cabecera_factura.total) as totalVentas " & _
                    " from cabecera_factura   where zona_venta<=0 and year(cabecera_Factura.fechaventa) = " & anyo1
                If mes1 > -1 Then
                    sql &= " and month(cabecera_factura.fechaventa) = " & mes1
                End If
                ' Grouping by zona_venta gives one row per distinct non-positive code, so sales
                ' under 0 and under -1 produce two separate "C. Rapida" rows.
                sql &= " group by zona_venta"

                rsInformes = bdAnterior.ConsultaBD_DataTableReader(sql)
                While rsInformes.Read
                    Dim filaInforme As DataRow = dt.NewRow
                    filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
                    filaInforme.Item("texto4") = "C. Rapida"
                    dt.Rows.Add(filaInforme)
                End While
                rsInformes.Close()

                'SOLO PARA CHILE/PERU
                If ChilePeru Then
                    '*******************************************************
                    ' BOLETAS
                    '*******************************************************

                    sql = "Select sum(cabecera_boleta.total) as totalVentas, salones.Nombre  " & _
                        " from cabecera_boleta inner join salones on cabecera_boleta.zona_venta = salones.codigo  where year(cabecera_boleta.fechaventa) = " & anyo1
                    If mes1 > -1 Then
                        sql &= " and month(cabecera_boleta.fechaventa) = " & mes1
                    End If
                    sql &= " group by salones.Nombre"

                    rsInformes = bdAnterior.ConsultaBD_DataTableReader(sql)
                    While rsInformes.Read
                        Dim filaInforme As DataRow = dt.NewRow
                        filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
                        filaInforme.Item("texto4") = rsInformes.Item("Nombre")
                        dt.Rows.Add(filaInforme)
                    End While
                    rsInformes.Close()

                    sql = "Select sum(cabecera_boleta.total) as totalVentas " & _
                    " from cabecera_boleta   where zona_venta<=0 and year(cabecera_boleta.fechaventa) = " & anyo1
                    If mes1 > -1 Then
                        sql &= " and month(cabecera_boleta.fechaventa) = " & mes1
                    End If
                    sql &= " group by zona_venta"

                    rsInformes = bdAnterior.ConsultaBD_DataTableReader(sql)
                    While rsInformes.Read
                        Dim filaInforme As DataRow = dt.NewRow
                        filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
                        filaInforme.Item("texto4") = "C. Rapida"
                        dt.Rows.Add(filaInforme)
                    End While
                    rsInformes.Close()

                End If
                ' Update inserts the rows added so far and marks them Unchanged, so the later
                ' Update sends only rows added after this point.
                da.Update(dt)
                conexionAnt.Dispose()

            End If


        End If

        '*******************************************************
        ' FACTURAS
        '*******************************************************

        sql = "Select sum(cabecera_factura.total) as totalVentas, salones.Nombre  " & _
            " from cabecera_factura inner join salones on cabecera_factura.zona_venta = salones.codigo  where year(cabecera_Factura.fechaventa) = " & anyo1
        If mes1 > -1 Then
            sql &= " and month(cabecera_factura.fechaventa) = " & mes1
        End If
        sql &= " group by salones.Nombre"

        ' Current-database totals are added as new rows, so a zone with sales in both databases
        ' appears twice with the same texto4.
        rsInformes = bd.ConsultaBD_DataTableReader(sql)
        While rsInformes.Read
            Dim filaInforme As DataRow = dt.NewRow
            filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
            filaInforme.Item("texto4") = rsInformes.Item("Nombre")
            dt.Rows.Add(filaInforme)
        End While
        rsInformes.Close()

        sql = "Select sum(cabecera_factura.total) as totalVentas " & _
            " from cabecera_factura   where zona_venta<=0 and year(cabecera_Factura.fechaventa) = " & anyo1
        If mes1 > -1 Then
            sql &= " and month(cabecera_factura.fechaventa) = " & mes1
        End If
        sql &= " group by zona_venta"

        rsInformes = bd.ConsultaBD_DataTableReader(sql)
        While rsInformes.Read
            Dim filaInforme As DataRow = dt.NewRow
            filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
            filaInforme.Item("texto4") = "C. Rapida"
            dt.Rows.Add(filaInforme)
        End While
        rsInformes.Close()


        '*******************************************************
        ' BOLETAS
        '*******************************************************

        sql = "Select sum(cabecera_boleta.total) as totalVentas, salones.Nombre  " & _
            " from cabecera_boleta inner join salones on cabecera_boleta.zona_venta = salones.codigo  where year(cabecera_boleta.fechaventa) = " & anyo1
        If mes1 > -1 Then
            sql &= " and month(cabecera_boleta.fechaventa) = " & mes1
        End If
        sql &= " group by salones.Nombre"

        rsInformes = bd.ConsultaBD_DataTableReader(sql)
        While rsInformes.Read
            Dim filaInforme As DataRow = dt.NewRow
            filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
            filaInforme.Item("texto4") = rsInformes.Item("Nombre")
            dt.Rows.Add(filaInforme)
        End While
        rsInformes.Close()

        sql = "Select sum(cabecera_boleta.total) as totalVentas " & _
            " from cabecera_boleta   where zona_venta<=0 and year(cabecera_boleta.fechaventa) = " & anyo1
        If mes1 > -1 Then
            sql &= " and month(cabecera_boleta.fechaventa) = " & mes1
        End If
        sql &= " group by zona_venta"

        rsInformes = bd.ConsultaBD_DataTableReader(sql)
        While rsInformes.Read
            Dim filaInforme As DataRow = dt.NewRow
            filaInforme.Item("numerico2") = FormatNumber(rsInformes.Item("totalVentas"), Principal.numDecimales)
            filaInforme.Item("texto4") = "C. Rapida"
            dt.Rows.Add(filaInforme)
        End While
        rsInformes.Close()

        ' Inserts the current-database rows; the stamping UPDATEs below apply to every row in
        ' informes, including those from the earlier database.
        da.Update(dt)
        ' Single quotes in the company name are doubled for the SQL literal, and dates are written
        ' as #MM/dd/yyyy# with the invariant culture so the literal layout does not depend on
        ' regional settings.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")

        ' The title gets the month name and year for a single month, or only the year; texto31 and
        ' texto32 always receive the fixed texts 'Zonas' and 'Importe'.
        If mes1 > -1 Then
            bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & " (" & ObtenerNombreMesXNumero(mes1) & " - " & anyo1 & ")', " & _
                   "texto31= 'Zonas', " & _
                   "texto32= 'Importe'")
        Else
            bdInformes.GrabacionBD("update informes set texto30= '" & Replace(titulo, "'", "''") & " (" & anyo1 & ")', " & _
                          "texto31= 'Zonas', " & _
                          "texto32= 'Importe'")
        End If

    End Sub
    ''' <summary>
    ''' Maps the global tipo_programa to the earlier database file name; several program types share
    ''' one file, and an unlisted value returns an empty string.
    ''' </summary>
    Private Function ObtenerNombreBDAnterior() As String
        Dim ficheroAnt As String = ""
        Select Case tipo_programa
            Case "TPVHOSTELERIA"
                ficheroAnt = "hosteleria.mdb"
            Case "TPVFASTFOOD"
                ficheroAnt = "123Fastfood.mdb"
            Case "TPVCOPAS"
                ficheroAnt = "123copas.mdb"
            Case "SHOSTELERIA"
                ficheroAnt = "hosteleria.mdb"
            Case "SFASTFOOD"
                ficheroAnt = "hosteleria.mdb"
            Case "SCOPAS"
                ficheroAnt = "hosteleria.mdb"
        End Select
        Return ficheroAnt
    End Function
End Class
''' <summary>
''' Starts report loaders on a worker thread and shows the finished report; the Generales loader and
''' its thread are kept in fields.
''' </summary>
Public Class CrearListadoExternos
    Dim mCargarDatos As Generales
    Dim mThreadCarga As Thread
    Sub New()

    End Sub
    ''' <summary>
    ''' With an empty impresora the viewer keeps its default printer; otherwise PrinterName is set
    ''' before the form opens.
    ''' </summary>
    Private Sub MostrarReport(ByVal rpt As String, Optional ByVal impresora As String = "")
        Dim mostrarListado As New frmGrafico
        mostrarListado.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
        If impresora.Length > 0 Then
            mostrarListado.ReportViewer1.PrinterSettings.PrinterName = impresora
        End If
        mostrarListado.Show()
    End Sub
    ''' <summary>
    ''' The Generales loader gets the connections, title and date range before its thread starts.
    ''' The waiting form and its colour and text settings are built from bd's connection plus
    ''' disco_num and procesador. The audit report opens only after the loader thread has ended.
    ''' </summary>
    Sub CrearListadoAuditoriaStock(ByVal bd As ConexionNet, ByVal bdInformes As ConexionNet, ByVal disco_num As String, ByVal procesador As String, ByVal _tituloListado As String, ByVal _desde As Date, ByVal _hasta As Date)

        mCargarDatos = New Generales(bd, bdInformes)
        mCargarDatos.tituloListado = _tituloListado
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta

        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoAuditoriaStock)
        mThreadCarga.Start()

        Dim con As OleDbConnection = bd._conexion
        ' The waiting bar spans the full working-area width at 106 pixels high, with its top at
        ' half the working-area height; for a 1040-pixel-high area that is y = 520.
        Dim posicionEspera As Point = New Point(0, CInt(Screen.PrimaryScreen.WorkingArea.Height / 2))
        Dim tamñEspera As Size = New Size(Screen.PrimaryScreen.WorkingArea.Width, 106)
        Dim colores As New ColorearNet(con, disco_num, procesador, "Listados")
        Dim tamañoTextos As New RedimensionarNet(con, disco_num, procesador)
        ' Waiting-form texts use the fixed "Castellano" language instead of the global one used by
        ' the sales chart.
        Dim idioma_trad As String = "Castellano"

        Dim CrearListadoEspera As New frmEspera(con, posicionEspera, tamñEspera, colores, tamañoTextos, idioma_trad, False)
        CrearListadoEspera.Show()
        Dim Carga As Boolean = True
        Do
            Carga = Me.mThreadCarga.IsAlive
            Application.DoEvents()
            If Carga = False Then
                CrearListadoEspera.Cerrar()
            End If
        Loop While Carga = True

        ' No printer name is passed, so the report opens on the default printer settings.
        MostrarReport("Listados_Principal.AuditoriaStock.rdlc", "")
    End Sub

End Class
