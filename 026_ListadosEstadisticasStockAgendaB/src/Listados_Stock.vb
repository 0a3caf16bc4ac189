' Builds stock-movement and sales-by-provider listings by copying rows from the main database into
' the "informes" table of a separate report database, then opening an embedded RDLC report over
' that table. Each public entry point creates a second Listados_Stock with the same connections,
' copies its parameters into that instance's private fields, and runs the matching private
' parameterless worker on a new thread. The UI thread pumps messages with Application.DoEvents
' behind a wait form until the worker ends. MostrarReport or MostrarReportWPF then shows the
' report, or a no-data form. The WPF variants load their wait and no-data windows by reflection
' from a ListadosWPF assembly and fall back to the WinForms forms when it cannot be loaded.
Imports Utilidades
Imports Listados_Caja_Ventas_Tpv
Public Class Listados_Stock

    ''' <summary>
    ''' Company name, address and CIF are read once in the constructor and stamped on every report
    ''' row. Each stays empty when the opciones row is missing or the column is null.
    ''' </summary>
    Private Emp_Nombre As String = "", Emp_Dir As String = "", Emp_Cif As String = ""
    ''' <summary>
    ''' Report subtitle built in the constructor as CIF, " -  ", then address. For example, CIF "X1"
    ''' and address "Y2" give "X1 -  Y2".
    ''' </summary>
    Public espacio As String = ""
    Private conexionInformes As OleDb.OleDbConnection
    Private bd As ConexionBD
    ''' <summary>
    ''' bd reads source data over "conexion", and bdInformes writes the report table over
    ''' "conexionInformes". The migracion flag decides whether the selected shop is written into
    ''' texto33 of the report.
    ''' </summary>
    Private bdInformes As ConexionBD, tipo_Programa As String, migracion As Boolean
    Private conexion As OleDb.OleDbConnection
    Private posicionEspera As Point
    Private tamañoEspera As Size
    Private colorEspera As Colorear
    Private tamEspera As Redimensionar
    Private idiomaTrad As String
    ''' <summary>
    ''' The worker instance and its thread belong to the instance that started them. Each new
    ''' listing replaces both fields, so one instance tracks only its latest listing.
    ''' </summary>
    Private mCargarDatos As Listados_Stock
    Private mThreadCarga As Threading.Thread
    Private tiendaSel As String
    ''' <summary>
    ''' These are inputs to the workers. They are set only on the worker instance by the public
    ''' entry points, so on the calling instance they keep their defaults.
    ''' </summary>
    Private desde As Date, hasta As Date
    Private tipoMov As String
    Private codProveedor As Integer
    ''' <summary>
    ''' Pattern for the #...# date literals in the source queries. It is month-first by default and
    ''' switches to yyyyMMdd in the constructor when the connection string looks like a server
    ''' connection.
    ''' </summary>
    Private formatoFecha As String = "MM/dd/yyyy"
    Private bdAzure As Boolean = False
    ''' <summary>
    ''' Filled only for TPV programs that have a non-empty FechaMigracion entry. When HaMigrado is
    ''' True and the range starts on or before this date, CrearListadoStock runs the external stock
    ''' listing first.
    ''' </summary>
    Private fechaMigracion As Date
    Private HaMigrado As Boolean = False


    ''' <summary>
    ''' Runs a query every time it is called, including the extra call each public method makes for
    ''' its worker instance. It stores the connections and wait-form settings unchanged so the
    ''' worker instance can be rebuilt from them.
    ''' </summary>
    Sub New(ByVal _conexion As OleDb.OleDbConnection, ByVal _conexionInformes As OleDb.OleDbConnection,
            ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _colorEspera As Colorear,
            ByVal _tamEspera As Redimensionar, ByVal _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean)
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
        'cargamos los datos de la empresa
        Dim dtrDatosEmpresa As DataTableReader
        ' Only the first row of opciones is read. The reader is kept only for the three columns
        ' copied below.
        dtrDatosEmpresa = bd.ConsultaBD_DataTableReader("Select nombre, direccion, cif, modulofacturas from opciones")
        If dtrDatosEmpresa.Read Then
            Emp_Nombre = IIf(IsDBNull(dtrDatosEmpresa("nombre")), "", dtrDatosEmpresa("nombre"))
            Emp_Dir = IIf(IsDBNull(dtrDatosEmpresa("direccion")), "", dtrDatosEmpresa("direccion"))
            Emp_Cif = IIf(IsDBNull(dtrDatosEmpresa("cif")), "", dtrDatosEmpresa("cif"))
        End If
        ' The subtitle is built even when both parts are empty, which gives just " -  ".
        espacio = Emp_Cif & " -  " & Emp_Dir
        ' A connection string containing "tcp:" or "server=" (checked case-insensitively) sets
        ' bdAzure and changes the date literal format. Any other connection string keeps the
        ' month-first format.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server=") Then
            bdAzure = True
            formatoFecha = "yyyyMMdd"
        End If
        ' The program-type comparison is exact and case-sensitive, so only the value "TPV" reads
        ' the migration date.
        If tipo_Programa = "TPV" Then
            Dim dtrFechaMigracion As DataTableReader
            dtrFechaMigracion = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
            If dtrFechaMigracion.Read Then
                If Not IsDBNull(dtrFechaMigracion("datoa")) Then
                    If dtrFechaMigracion("datoa").ToString.Length > 0 Then
                        ' The stored text must be exactly day/month/year with two-digit day and
                        ' month. Any other shape makes ParseExact throw a FormatException out of
                        ' the constructor, so the listing is never built.
                        fechaMigracion = Date.ParseExact(dtrFechaMigracion("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                        HaMigrado = True
                    End If
                End If
            End If
            dtrFechaMigracion.Close()
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. The worker fills informes on another thread while this method blocks
    ''' in a DoEvents loop, and the report is chosen only after the worker has finished.
    ''' </summary>
    Public Sub CrearListadoStock(ByVal tipoMov As String, ByVal desde As Date, ByVal hasta As Date, ByVal tiendaSel As String)
        ' A separate instance carries the parameters because the thread entry point takes no
        ' arguments and reads them from instance fields. Its constructor reloads company data and
        ' the migration date.
        mCargarDatos = New Listados_Stock(conexion, conexionInformes,
                                          posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.tipoMov = tipoMov
        ' Here AddressOf binds the private parameterless overload of CrearListadoStock on the
        ' worker instance, not this public method.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoStock)
        mThreadCarga.Start()
        'mostramos el formulario de espera
        Dim nuevaEsperaListados As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        nuevaEsperaListados.Show()
        Dim bucle As Boolean = True
        ' The loop polls IsAlive after every DoEvents pass. It closes the wait form in the same
        ' pass that sees the thread has ended, and only then exits.
        Do While bucle = True
            bucle = mThreadCarga.IsAlive
            Application.DoEvents()
            'Cerrar el formulario en el caso de que acabe el thread
            If bucle = False Then
                nuevaEsperaListados.Cerrar()
            End If
        Loop
        ' Supplier returns and regularisations share the StockSinGenerado layout, and inventories
        ' have their own. Every other movement type, including the consumption types, uses
        ' EntradaStock.
        If tipoMov = "DEVOLUCIONES_PROVEEDOR" Or tipoMov = "REGULARIZACIONES" Then
            MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.StockSinGenerado.rdlc")
        ElseIf tipoMov = "INVENTARIOS" Then
            MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.Inventarios.rdlc")
        Else
            MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.EntradaStock.rdlc")
        End If
    End Sub

    ''' <summary>
    ''' Worker for the stock listing. It clears informes, optionally lets the external listing add
    ''' its part, then appends one row per historicoStock movement of the chosen type within the
    ''' date range, and finally stamps header texts on all rows.
    ''' </summary>
    Private Sub CrearListadoStock()
        Dim tipoMov1 As String = "", concepto As String = "", titulo As String = "", consulta As String
        Dim dtr As DataTableReader
        ' tipoMov must be one of these nine values. Otherwise tipoMov1 stays empty, the WHERE
        ' clause begins with "and", and the query does not run. Each case also fixes the text for
        ' texto22 and the title in texto30.
        Select Case tipoMov
            Case "ENTRADAS"
                tipoMov1 = "historicoStock.tipo = 1"
                concepto = "Entrada directa"
                titulo = "Entradas de Productos"
            Case "VENTAS"
                tipoMov1 = "historicoStock.tipo = 2"
                concepto = "Nro. Venta "
                titulo = "Ventas de Productos"
            Case "DEVOLUCIONES"
                tipoMov1 = "historicoStock.tipo = 6"
                concepto = "Nro. Venta "
                titulo = "Devoluciones de Productos"
            Case "REGULARIZACIONES"
                tipoMov1 = "historicoStock.tipo = 3"
                concepto = ""
                titulo = "Regularizacion de Productos"
            Case "INVENTARIOS"
                tipoMov1 = "historicoStock.tipo = 4"
                concepto = ""
                titulo = "Inventarios de Productos"
            Case "DEVOLUCIONES_PROVEEDOR"
                tipoMov1 = "historicoStock.tipo = 5"
                concepto = ""
                titulo = "Devoluciones a Proveedor"
            Case "TRASPASOS"
                tipoMov1 = "historicoStock.tipo = 7"
                concepto = ""
                titulo = "Traspasos a Consumo Interno"
            Case "DEV_CONSUMO"
                tipoMov1 = "historicoStock.tipo = 8"
                concepto = ""
                titulo = "Devoluciones de Consumo Interno a Almacen"
            Case "BAJAS_CONSUMO"
                tipoMov1 = "historicoStock.tipo = 9"
                concepto = ""
                titulo = "Bajas de Consumo Interno"
        End Select
        ' Clearing must come before the external listing runs and before Fill. Without it, rows
        ' from the previous listing would be loaded and stamped with this listing's headers.
        bdInformes.GrabacionBD("Delete * from informes")
        ' The external listing runs only when a migration date exists and the range starts on or
        ' before it. It is built with the same dates and movement type, and runs only when its
        ' continuar flag is True.
        If HaMigrado Then
            If desde <= fechaMigracion Then
                Dim MiListadoMigracion1 As New Listados_Caja_Ventas_Tpv.Listados_Stock(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion,
                                                                                       desde, hasta, tipoMov)
                If MiListadoMigracion1.continuar Then
                    MiListadoMigracion1.CrearListadoStock()
                End If
            End If
        End If
        ' The adapter reads the whole informes table. Fill gives tablaInforme1 the full column
        ' schema, so NewRow has every texto/numerico/fecha column used below.
        Dim tablaInforme1 As New DataTable,
                Adaptador1 As OleDb.OleDbDataAdapter =
                    New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes),
                CBuilder1 As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Adaptador1)
        ' Passing True makes the generated INSERT use column names as parameter names. Update
        ' needs this command to push the rows added in the loop.
        Adaptador1.InsertCommand = CBuilder1.GetInsertCommand(True)
        ' Rows already in informes at this point, such as those left by the external listing, load
        ' as unchanged. Update does not insert them again, but the header updates at the end still
        ' apply to them.
        Adaptador1.Fill(tablaInforme1)
        'ahora en funcion del tipo de movimiento cargamos el datatable
        'con la informacion que nos han pedido
        'primero las entradas :
        consulta = "Select historicostock.*," &
        "        productos.nombre as nomprod," &
        "       productos.CodigoBarras as CodBarras, " &
                      "      productos.codigo as CodProd," &
                      "       productos.codigocliente," &
                      "       productos.coste as costeprod," &
                      "       proveedores.nombre as prov, " &
                      "       empleados.nombre & ' ' & empleados.apellidos as nomEmpleado  " &
                            " from ((historicostock left join empleados on historicoStock.empleado = empleados.codigo) inner join productos on productos.codigo = historicostock.codigo) inner join proveedores on productos.proveedor=proveedores.codigo " &
                            " where " & tipoMov1 &
                       "   and fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' The query uses inner joins to productos and proveedores, so a movement whose product has
        ' no matching provider row is left out. The join to empleados is a left join, so a missing
        ' employee keeps the movement.
        dtr = bd.ConsultaBD_DataTableReader(consulta)
        Do While dtr.Read
            Dim dtrInforme As DataRow = tablaInforme1.NewRow
            ' The barcode falls back in three steps: the product's own barcode, then the one
            ' Principal.ObtenerCodBarrasProdXCodigo returns for the product code, then
            ' codigocliente, or "" when that is null too.
            Dim codBarras As String = IIf(IsDBNull(dtr("CodBarras")), "", dtr("CodBarras"))
            If codBarras.Length = 0 Then
                codBarras = Principal.ObtenerCodBarrasProdXCodigo(bd, dtr("CodProd"))
                If codBarras.Length > 0 Then
                    dtrInforme("Texto6") = codBarras
                Else
                    dtrInforme("Texto6") = IIf(IsDBNull(dtr("codigocliente")), "", dtr("codigocliente"))
                End If
            Else
                dtrInforme("texto6") = codBarras
            End If
            dtrInforme("Fecha1") = dtr("fecha")
            dtrInforme("texto1") = dtr("nombre")
            dtrInforme("numerico1") = dtr("Cantidad")
            dtrInforme("numerico2") = dtr("coste")
            dtrInforme("texto22") = concepto
            ' For sales and returns the ticket number is appended. For example, ticket 57 gives
            ' "Nro. Venta 57".
            If tipoMov = "VENTAS" Or tipoMov = "DEVOLUCIONES" Then dtrInforme("texto22") = concepto & dtr("ticket")
            dtrInforme("texto30") = titulo
            ' For entries, a positive order number replaces "Entrada directa". For example, order
            ' 12 gives "Pedido Nº12". A null or zero order keeps the default text.
            If tipoMov = "ENTRADAS" Then
                Dim numPedido As Long = IIf(IsDBNull(dtr("pedido")), 0, dtr("pedido"))
                If numPedido > 0 Then
                    dtrInforme("texto22") = "Pedido Nº" & numPedido
                End If
            End If
            ' For the three internal-consumption types, texto22 holds the employee's full name
            ' from the query instead of a concept.
            If tipoMov = "TRASPASOS" Or tipoMov = "DEV_CONSUMO" Or tipoMov = "BAJAS_CONSUMO" Then
                dtrInforme("texto22") = dtr("nomempleado")
            End If
            dtrInforme("texto23") = dtr("prov")
            dtrInforme("texto10") = IIf(IsDBNull(dtr("ObservacionR")), "", dtr("ObservacionR"))
            ' Inventory rows compare the value before and after the count. For example, previous
            ' cost 2.5 × previous quantity 10 gives 25, and new quantity 12 × cost 3 gives 36.
            ' That sets numerico7 to 11 and numerico8 to 12 − 10 = 2. Null previous values count
            ' as 0.
            If tipoMov = "INVENTARIOS" Then
                Dim costeAnterior As Double, cantidadAnterior As Double, costeXstock As Double
                costeAnterior = IIf(IsDBNull(dtr("Coste_anterior")), 0, dtr("Coste_anterior"))
                cantidadAnterior = IIf(IsDBNull(dtr("Cantidad_anterior")), 0, dtr("Cantidad_anterior"))
                costeXstock = costeAnterior * cantidadAnterior
                Dim costeXstockActual As Double = IIf(IsDBNull(dtr("Cantidad")), 0, dtr("Cantidad")) * IIf(IsDBNull(dtr("coste")), 0, dtr("coste"))
                dtrInforme("numerico3") = costeXstockActual
                dtrInforme("numerico4") = cantidadAnterior
                dtrInforme("numerico5") = costeAnterior
                dtrInforme("numerico6") = costeXstock
                dtrInforme("numerico7") = costeXstockActual - costeXstock
                dtrInforme("numerico8") = IIf(IsDBNull(dtr("Cantidad")), 0, dtr("Cantidad")) - cantidadAnterior
            End If
            ' Added rows stay in the Added state until Update, which is the only point where they
            ' reach the report database.
            tablaInforme1.Rows.Add(dtrInforme)
        Loop
        dtr.Close()
        ' Update runs only after the reader has been closed and sends one INSERT per added row.
        ' The header UPDATE below needs these rows already stored, or it changes nothing.
        Adaptador1.Update(tablaInforme1)
        ' One UPDATE stamps every row in informes with the company name, subtitle and range. The
        ' range uses a fixed day/month/year format, independent of formatoFecha. With no rows,
        ' nothing is stamped.
        bdInformes.GrabacionBD("update informes set texto35= '" & ComillasSQL(Emp_Nombre) & "',                     TEXTO34= '" & ComillasSQL(espacio) & "',                     texto2= 'Desde: " & Format(desde, "dd/MM/yyyy") & " Hasta: " & Format(hasta, "dd/MM/yyyy") & "'")
        ' The shop line is written only when the migracion flag given to the constructor is True.
        If migracion = True Then
            bdInformes.GrabacionBD("update informes set texto33= 'Tienda = " & ComillasSQL(tiendaSel) & "'")
        End If
    End Sub
    ''' <summary>
    ''' Same flow as CrearListadoStock, with a provider code added to the worker instance. That code
    ''' only filters the rows when it is greater than 0.
    ''' </summary>
    Public Sub CrearListadoStockxProveedores(ByVal tipoMov As String, ByVal desde As Date, ByVal hasta As Date, ByVal codProv As Integer, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Stock(conexion, conexionInformes,
                                          posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.tipoMov = tipoMov
        mCargarDatos.codProveedor = codProv
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoStockxProveedores)
        mThreadCarga.Start()
        'mostramos el formulario de espera
        Dim nuevaEsperaListados As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        nuevaEsperaListados.Show()
        Dim bucle As Boolean = True
        Do While bucle = True
            bucle = mThreadCarga.IsAlive
            Application.DoEvents()
            'Cerrar el formulario en el caso de que acabe el thread
            If bucle = False Then
                nuevaEsperaListados.Cerrar()
            End If
        Loop
        ' Unlike the plain stock listing, inventories here share the StockSinGenerado layout with
        ' supplier returns and regularisations.
        If tipoMov = "DEVOLUCIONES_PROVEEDOR" Or tipoMov = "INVENTARIOS" Or tipoMov = "REGULARIZACIONES" Then
            MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.StockSinGenerado.rdlc")
        Else
            MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.EntradaStockxProveedor.rdlc")
        End If
    End Sub
    ''' <summary>
    ''' Worker for the stock-by-provider listing. It has the same movement mapping as
    ''' CrearListadoStock but no external listing and no inventory columns, and it values each row
    ''' at the product's current sale price.
    ''' </summary>
    Private Sub CrearListadoStockxProveedores()
        Dim tipoMov1 As String = "", concepto As String = "", titulo As String = "", consulta As String
        Dim dtr As DataTableReader
        Select Case tipoMov
            Case "ENTRADAS"
                tipoMov1 = "historicoStock.tipo = 1"
                concepto = "Entrada directa"
                titulo = "Entradas de Productos Por Proveedor"
            Case "VENTAS"
                tipoMov1 = "historicoStock.tipo = 2"
                concepto = "Nro. Venta "
                titulo = "Ventas de Productos"
            Case "DEVOLUCIONES"
                tipoMov1 = "historicoStock.tipo = 6"
                concepto = "Nro. Venta "
                titulo = "Devoluciones de Productos"
            Case "REGULARIZACIONES"
                tipoMov1 = "historicoStock.tipo = 3"
                concepto = ""
                titulo = "Regularizacion de Productos"
            Case "INVENTARIOS"
                tipoMov1 = "historicoStock.tipo = 4"
                concepto = ""
                titulo = "Inventarios de Productos"
            Case "DEVOLUCIONES_PROVEEDOR"
                tipoMov1 = "historicoStock.tipo = 5"
                concepto = ""
                titulo = "Devoluciones a Proveedor"
            Case "TRASPASOS"
                tipoMov1 = "historicoStock.tipo = 7"
                concepto = ""
                titulo = "Traspasos a Consumo Interno"
            Case "DEV_CONSUMO"
                tipoMov1 = "historicoStock.tipo = 8"
                concepto = ""
                titulo = "Devoluciones de Consumo Interno a Almacen"
            Case "BAJAS_CONSUMO"
                tipoMov1 = "historicoStock.tipo = 9"
                concepto = ""
                titulo = "Bajas de Consumo Interno"
        End Select
        ' The table is cleared first, so the listing contains only rows from this run.
        bdInformes.GrabacionBD("Delete * from informes")
        Dim tablaInforme1 As New DataTable,
                Adaptador1 As OleDb.OleDbDataAdapter =
                    New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes),
                CBuilder1 As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Adaptador1)
        Adaptador1.InsertCommand = CBuilder1.GetInsertCommand(True)
        Adaptador1.Fill(tablaInforme1)
        'ahora en funcion del tipo de movimiento cargamos el datatable
        'con la informacion que nos han pedido
        'primero las entradas :
        consulta = "Select historicostock.*," &
        "        productos.nombre as nomprod," &
        "       productos.CodigoBarras as CodBarras, " &
                      "      productos.codigo as CodProd," &
                      "       productos.codigocliente," &
                      "       productos.precio," &
                      "       proveedores.nombre as prov, " &
                            "       empleados.nombre & ' ' & empleados.apellidos as nomEmpleado  " &
                            " from ((historicostock left join empleados on historicoStock.empleado = empleados.codigo) inner join productos on productos.codigo = historicostock.codigo) inner join proveedores on productos.proveedor=proveedores.codigo " &
                            " where " & tipoMov1 &
                       "   and fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' A provider code of 0 or below means all providers. A positive code adds an equality
        ' filter on proveedores.codigo.
        If codProveedor > 0 Then consulta = consulta & " and proveedores.codigo = " & codProveedor
        dtr = bd.ConsultaBD_DataTableReader(consulta)
        Do While dtr.Read
            Dim dtrInforme As DataRow = tablaInforme1.NewRow
            Dim codBarras As String = IIf(IsDBNull(dtr("CodBarras")), "", dtr("CodBarras"))
            If codBarras.Length = 0 Then
                codBarras = Principal.ObtenerCodBarrasProdXCodigo(bd, dtr("CodProd"))
                If codBarras.Length > 0 Then
                    dtrInforme("Texto6") = codBarras
                Else
                    dtrInforme("Texto6") = IIf(IsDBNull(dtr("codigocliente")), "", dtr("codigocliente"))
                End If
            Else
                dtrInforme("texto6") = codBarras
            End If
            dtrInforme("Fecha1") = dtr("fecha")
            dtrInforme("texto1") = dtr("nombre")
            dtrInforme("numerico1") = dtr("Cantidad")
            ' The price comes from the product's current precio, not from the movement. numerico3
            ' is quantity × price, for example 4 × 2.5 = 10.
            dtrInforme("numerico2") = dtr("precio")
            dtrInforme("numerico3") = dtr("Cantidad") * dtr("precio")
            dtrInforme("texto22") = concepto
            If tipoMov = "VENTAS" Or tipoMov = "DEVOLUCIONES" Then dtrInforme("texto22") = concepto & dtr("ticket")
            dtrInforme("texto30") = titulo
            If tipoMov = "ENTRADAS" Then
                Dim numPedido As Long = IIf(IsDBNull(dtr("pedido")), 0, dtr("pedido"))
                If numPedido > 0 Then
                    dtrInforme("texto22") = "Pedido Nº" & numPedido
                End If
            End If
            If tipoMov = "TRASPASOS" Or tipoMov = "DEV_CONSUMO" Or tipoMov = "BAJAS_CONSUMO" Then
                dtrInforme("texto22") = dtr("nomempleado")
            End If
            dtrInforme("texto23") = dtr("prov")
            dtrInforme("texto10") = IIf(IsDBNull(dtr("ObservacionR")), "", dtr("ObservacionR"))
            tablaInforme1.Rows.Add(dtrInforme)
        Loop
        dtr.Close()
        ' Stored rows are then stamped with the same header texts as the stock listing.
        Adaptador1.Update(tablaInforme1)
        bdInformes.GrabacionBD("update informes set texto35= '" & ComillasSQL(Emp_Nombre) & "',                     TEXTO34= '" & ComillasSQL(espacio) & "',                     texto2= 'Desde: " & Format(desde, "dd/MM/yyyy") & " Hasta: " & Format(hasta, "dd/MM/yyyy") & "'")
        If migracion = True Then
            bdInformes.GrabacionBD("update informes set texto33= 'Tienda = " & ComillasSQL(tiendaSel) & "'")
        End If
    End Sub
    ''' <summary>
    ''' Worker for sales by provider. It appends three sections in order: invoice lines, ticket
    ''' lines, then credit-note lines. texto21 labels the section, and every section writes the same
    ''' set of columns so the report can group them together.
    ''' </summary>
    Private Sub CrearListadoVentasxProveedores()
        ' All earlier rows are removed before the three passes. Fill then loads an empty table
        ' that has only the schema.
        bdInformes.GrabacionBD("Delete from informes")
        Dim tablaInforme1 As New DataTable, Adaptador1 As OleDb.OleDbDataAdapter =
                    New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes),
                CBuilder1 As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Adaptador1)
        Adaptador1.InsertCommand = CBuilder1.GetInsertCommand(True)
        Adaptador1.Fill(tablaInforme1)
        Dim consulta As String = "", dtrConsulta As DataTableReader
        'hay que cargar las facturas, los tickets y los abonos
        consulta = "Select productos.codigo as codprod," &
      "       productos.nombre as nomprod," &
      "       productos.codigobarras," &
      "       productos.codigocliente," &
      "       productos.coste as costeActual, " &
        "       Cabecera_Factura.Numero, " &
        "       Cabecera_Factura.Fechaventa, " &
        "       detalle_factura.precio as precioventa, " &
        "       detalle_factura.unidades, " &
        "       detalle_factura.precio_unit, " &
        "       proveedores.codigo as codproveedor, " &
        "       proveedores.nombre as nomproveedor  " &
  "from cabecera_factura inner join (detalle_factura inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_Factura.codigo = productos.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
  " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and tipo_venta='P'"
        ' Size/colour and footwear programs use a query that also returns
        ' detalle_factura.codproductotextil, which the loop reads only in those programs. This
        ' query has no tipo_venta condition.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            consulta = "Select productos.codigo as codprod," &
      "       productos.nombre as nomprod," &
      "       productos.codigobarras," &
      "       productos.codigocliente," &
      "       productos.coste as costeActual, " &
        "       Cabecera_Factura.Numero, " &
        "       Cabecera_Factura.Fechaventa, " &
        "       detalle_factura.precio as precioventa, " &
        "       detalle_factura.unidades, " &
        "       detalle_factura.precio_unit, " &
        "       proveedores.codigo as codproveedor, " &
        "       proveedores.nombre as nomproveedor, " &
        "       detalle_factura.codproductotextil  " &
  "from cabecera_factura inner join (detalle_factura inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_Factura.codigo = productos.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
  " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        ' A provider code of -1 or below means all providers. Here 0 is a real filter value,
        ' unlike the stock-by-provider worker, which treats 0 as all.
        If codProveedor > -1 Then consulta = consulta & " and productos.proveedor = " & codProveedor
        ' The pattern has a leading % only, so it matches shop values that end with the selected
        ' text. For example, "T1" matches "T1" and "XT1". The condition applies to all four joined
        ' tables, and an empty selection adds no filter.
        If tiendaSel <> "" Then consulta = consulta & " and cabecera_factura.tienda like '%" & ComillasSQL(tiendaSel) & "' and detalle_factura.tienda like '%" & ComillasSQL(tiendaSel) & "' and productos.tienda like '%" & ComillasSQL(tiendaSel) & "' and proveedores.tienda like '%" & ComillasSQL(tiendaSel) & "'"
        ' The same reader variable is reused for all three passes. The readers of the first two
        ' passes are not closed explicitly before it is reassigned.
        dtrConsulta = bd.ConsultaBD_DataTableReader(consulta)
        Do While dtrConsulta.Read
            Dim dtrInforme As DataRow = tablaInforme1.NewRow
            ' Invoice rows keep the sign of units and price as stored. Only the credit-note pass
            ' below changes signs.
            dtrInforme("texto21") = "Facturas"
            dtrInforme("texto10") = dtrConsulta("Numero")
            dtrInforme("fecha3") = dtrConsulta("fechaventa")
            ' texto1 starts as codigocliente and is replaced by the barcode only when that is
            ' non-null and non-empty.
            dtrInforme("texto1") = dtrConsulta("codigocliente")
            If Not IsDBNull(dtrConsulta("codigobarras")) Then
                If dtrConsulta("codigobarras").ToString.Length > 0 Then
                    dtrInforme("texto1") = dtrConsulta("codigobarras")
                End If
            End If
            dtrInforme("texto2") = dtrConsulta("nomprod")
            dtrInforme("texto3") = dtrConsulta("nomproveedor")
            dtrInforme("numerico1") = dtrConsulta("codproveedor")
            dtrInforme("numerico2") = dtrConsulta("unidades")
            ' A null unit price becomes 0, while units and line price are copied as they are.
            dtrInforme("numerico3") = IIf(IsDBNull(dtrConsulta("precio_unit")), 0, dtrConsulta("precio_unit"))
            dtrInforme("numerico4") = dtrConsulta("precioventa")
            dtrInforme("numerico5") = dtrConsulta("codprod")
            dtrInforme("texto5") = dtrConsulta("codprod")
            ' The description from Principal.ObtenerDescTallaColorXCodigoyCoste is appended to the
            ' product name. texto5 becomes a combined key, so different sizes or colours of one
            ' product stay separate.
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Dim precioTallaColor_ As Double = 0
                Dim descTallaColor As String = Principal.ObtenerDescTallaColorXCodigoyCoste(bd, dtrConsulta("codprod"), dtrConsulta("codproductotextil"), precioTallaColor_)
                dtrInforme("texto2") = dtrConsulta("nomprod") & " " & descTallaColor
                ' The looked-up price replaces the invoice unit price only when the size/colour
                ' code is non-null, non-empty and not "-1". Otherwise numerico3 keeps precio_unit
                ' or 0.
                If Not IsDBNull(dtrConsulta("codproductotextil")) Then
                    If dtrConsulta("codproductotextil").ToString.Length > 0 And dtrConsulta("codproductotextil") <> "-1" Then
                        dtrInforme("numerico3") = precioTallaColor_
                    End If
                End If
                ' The key is the product code followed by the size/colour code, with a "|" between.
                ' Example: 125 and 7 give "125|7".
                dtrInforme("texto5") = dtrConsulta("codprod") & "|" & dtrConsulta("codproductotextil")
            End If
            tablaInforme1.Rows.Add(dtrInforme)
        Loop
        ' The ticket pass mirrors the invoice pass over cabecera_factura_1/detalle_factura_1. Only
        ' the section label "Tickets" differs in the rows it writes.
        consulta = "Select productos.codigo as codprod," &
      "       productos.nombre as nomprod," &
      "       productos.codigobarras," &
      "       productos.codigocliente," &
      "       productos.coste as costeActual, " &
        "       Cabecera_Factura_1.Numero, " &
        "       Cabecera_Factura_1.Fechaventa, " &
        "       detalle_factura_1.precio as precioventa, " &
        "       detalle_factura_1.unidades, " &
        "       detalle_factura_1.precio_unit, " &
        "       proveedores.codigo as codproveedor, " &
        "       proveedores.nombre as nomproveedor  " &
  "from cabecera_factura_1 inner join (detalle_factura_1 inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_factura_1.codigo = productos.codigo) on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
  " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and tipo_venta='P'"
        ' As with invoices, the size/colour variant adds codproductotextil and drops the
        ' tipo_venta condition.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            consulta = "Select productos.codigo as codprod," &
      "       productos.nombre as nomprod," &
      "       productos.codigobarras," &
      "       productos.codigocliente," &
      "       productos.coste as costeActual, " &
        "       Cabecera_Factura_1.Numero, " &
        "       Cabecera_Factura_1.Fechaventa, " &
        "       detalle_factura_1.precio as precioventa, " &
        "       detalle_factura_1.unidades, " &
        "       detalle_factura_1.precio_unit, " &
        "       proveedores.codigo as codproveedor, " &
        "       proveedores.nombre as nomproveedor, " &
        "       detalle_factura_1.codproductotextil  " &
  "from cabecera_factura_1 inner join (detalle_factura_1 inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_factura_1.codigo = productos.codigo) on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
  " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        ' The provider and shop filters follow the same rules as the invoice pass, applied to the
        ' ticket tables.
        If codProveedor > -1 Then consulta = consulta & " and productos.proveedor = " & codProveedor
        If tiendaSel <> "" Then consulta = consulta & " and cabecera_factura_1.tienda like '%" & ComillasSQL(tiendaSel) & "' and detalle_factura_1.tienda like '%" & ComillasSQL(tiendaSel) & "' and productos.tienda like '%" & ComillasSQL(tiendaSel) & "' and proveedores.tienda like '%" & ComillasSQL(tiendaSel) & "'"
        dtrConsulta = bd.ConsultaBD_DataTableReader(consulta)
        Do While dtrConsulta.Read
            Dim dtrInforme As DataRow = tablaInforme1.NewRow
            dtrInforme("texto21") = "Tickets"
            dtrInforme("texto10") = dtrConsulta("Numero")
            dtrInforme("fecha3") = dtrConsulta("fechaventa")
            dtrInforme("texto1") = dtrConsulta("codigocliente")
            If Not IsDBNull(dtrConsulta("codigobarras")) Then
                If dtrConsulta("codigobarras").ToString.Length > 0 Then
                    dtrInforme("texto1") = dtrConsulta("codigobarras")
                End If
            End If
            dtrInforme("texto2") = dtrConsulta("nomprod")
            dtrInforme("texto3") = dtrConsulta("nomproveedor")
            dtrInforme("numerico1") = dtrConsulta("codproveedor")
            dtrInforme("numerico2") = dtrConsulta("unidades")
            dtrInforme("numerico3") = IIf(IsDBNull(dtrConsulta("precio_unit")), 0, dtrConsulta("precio_unit"))
            dtrInforme("numerico4") = dtrConsulta("precioventa")
            dtrInforme("numerico5") = dtrConsulta("codprod")
            dtrInforme("texto5") = dtrConsulta("codprod")
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Dim precioTallaColor_ As Double = 0
                Dim descTallaColor As String = Principal.ObtenerDescTallaColorXCodigoyCoste(bd, dtrConsulta("codprod"), dtrConsulta("codproductotextil"), precioTallaColor_)
                dtrInforme("texto2") = dtrConsulta("nomprod") & " " & descTallaColor
                If Not IsDBNull(dtrConsulta("codproductotextil")) Then
                    If dtrConsulta("codproductotextil").ToString.Length > 0 And dtrConsulta("codproductotextil") <> "-1" Then
                        dtrInforme("numerico3") = precioTallaColor_
                    End If
                End If
                dtrInforme("texto5") = dtrConsulta("codprod") & "|" & dtrConsulta("codproductotextil")
            End If
            tablaInforme1.Rows.Add(dtrInforme)
        Loop
        'hay que cargar las facturas, los tickets y los abonos
        consulta = "Select productos.codigo as codprod," &
      "       productos.nombre as nomprod," &
      "       productos.codigobarras," &
      "       productos.codigocliente," &
      "       productos.coste as costeActual, " &
        "       cabecera_abono.Numero, " &
        "       cabecera_abono.Fechaventa, " &
        "       cabecera_abono.num_factura as num_factura_cabecera, " &
        "       cabecera_abono.CaracteristicaVenta, " &
        "       detalle_abono.precio as precioventa, " &
        "       detalle_abono.unidades, " &
        "       detalle_abono.precio_unit, " &
        "       proveedores.codigo as codproveedor, " &
        "       proveedores.nombre as nomproveedor  " &
  "from cabecera_abono inner join (detalle_abono inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_abono.codigo = productos.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
  " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and tipo_venta='P'"
        ' Credit-note query for size/colour programs. It adds codproductotextil, which may be
        ' null, so the loop checks it before building the key.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            consulta = "Select productos.codigo as codprod," &
      "       productos.nombre as nomprod," &
      "       productos.codigobarras," &
      "       productos.codigocliente," &
      "       productos.coste as costeActual, " &
        "       cabecera_abono.Numero, " &
        "       cabecera_abono.num_factura as num_factura_cabecera, " &
        "       cabecera_abono.Fechaventa, " &
        "       detalle_abono.precio as precioventa, " &
        "       cabecera_abono.CaracteristicaVenta, " &
        "       detalle_abono.unidades, " &
        "       detalle_abono.precio_unit, " &
        "       proveedores.codigo as codproveedor, " &
        "       proveedores.nombre as nomproveedor, " &
        "       detalle_abono.codproductotextil  " &
  "from cabecera_abono inner join (detalle_abono inner join (productos inner join proveedores on productos.proveedor = proveedores.codigo) on detalle_abono.codigo = productos.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
  " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        If codProveedor > -1 Then consulta = consulta & " and productos.proveedor = " & codProveedor
        If tiendaSel <> "" Then consulta = consulta & " and cabecera_abono.tienda like '%" & ComillasSQL(tiendaSel) & "' and detalle_abono.tienda like '%" & ComillasSQL(tiendaSel) & "' and productos.tienda like '%" & ComillasSQL(tiendaSel) & "' and proveedores.tienda like '%" & ComillasSQL(tiendaSel) & "'"
        dtrConsulta = bd.ConsultaBD_DataTableReader(consulta)
        Do While dtrConsulta.Read
            Dim dtrInforme As DataRow = tablaInforme1.NewRow
            ' A null characteristic is treated as "MV", so such notes take the sign rules of the
            ' MV branch.
            Dim caracteristicaVta As String = IIf(IsDBNull(dtrConsulta("CaracteristicaVenta")), "MV", dtrConsulta("CaracteristicaVenta"))
            dtrInforme("texto1") = dtrConsulta("codigocliente")
            If Not IsDBNull(dtrConsulta("codigobarras")) Then
                If dtrConsulta("codigobarras").ToString.Length > 0 Then
                    dtrInforme("texto1") = dtrConsulta("codigobarras")
                End If
            End If
            dtrInforme("texto2") = dtrConsulta("nomprod")
            dtrInforme("texto3") = dtrConsulta("nomproveedor")
            dtrInforme("numerico1") = dtrConsulta("codproveedor")
            dtrInforme("texto21") = "Modificaciónes / Devoluciónes / Rectificativas"
            ' The note number and the invoice number it refers to are joined with " / ". For
            ' example, note 8 for invoice 120 gives "8 / 120".
            dtrInforme("texto10") = dtrConsulta("Numero") & " / " & dtrConsulta("num_factura_cabecera")
            dtrInforme("fecha3") = dtrConsulta("fechaventa")
            ' For MV notes the line price keeps its stored sign. The sign of the units then
            ' follows the price: a negative price forces units negative whether 3 or −3 is stored,
            ' giving −3. A non-negative price keeps units as stored.
            If caracteristicaVta = "MV" Then
                dtrInforme("numerico4") = dtrConsulta("precioventa")
                If dtrConsulta("precioventa") < 0 Then
                    dtrInforme("numerico3") = IIf(IsDBNull(dtrConsulta("precio_unit")), 0, dtrConsulta("precio_unit"))

                    dtrInforme("numerico2") = Math.Abs(dtrConsulta("unidades")) * -1

                Else
                    dtrInforme("numerico3") = IIf(IsDBNull(dtrConsulta("precio_unit")), 0, dtrConsulta("precio_unit"))
                    dtrInforme("numerico2") = dtrConsulta("unidades")

                End If
            Else
                'Como lo que nos dan es el neto no debemos tener en cuenta los descuentos
                'atencion si no pones el signo menos te puede dar fallos y sumar las devoluciones
                dtrInforme("numerico2") = -dtrConsulta("unidades")
                dtrInforme("numerico3") = IIf(IsDBNull(dtrConsulta("precio_unit")), 0, dtrConsulta("precio_unit"))
                ' Notes that are not MV have both units and line price negated. For example, 2
                ' units at 40 become −2 and −40, so they subtract in the report totals.
                dtrInforme("numerico4") = -dtrConsulta("precioventa")

            End If

            dtrInforme("numerico5") = dtrConsulta("codprod")
            dtrInforme("texto5") = dtrConsulta("codprod")
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                ' In the credit-note pass a null size/colour code keeps the plain name and product
                ' code as key. A present code sets numerico3 from precio_unit, not from the
                ' looked-up price as in the other two passes.
                If Not IsDBNull(dtrConsulta("codproductotextil")) Then
                    Dim precioTallaColor_ As Double = 0
                    Dim descTallaColor As String = Principal.ObtenerDescTallaColorXCodigoyCoste(bd, dtrConsulta("codprod"), dtrConsulta("codproductotextil"), precioTallaColor_)
                    dtrInforme("texto2") = dtrConsulta("nomprod") & " " & descTallaColor
                    dtrInforme("numerico3") = IIf(IsDBNull(dtrConsulta("precio_unit")), 0, dtrConsulta("precio_unit"))
                    dtrInforme("texto5") = dtrConsulta("codprod") & "|" & dtrConsulta("codproductotextil")
                End If
            End If
            tablaInforme1.Rows.Add(dtrInforme)
        Loop
        ' All three sections are inserted in one Update, after every pass has added its rows.
        Adaptador1.Update(tablaInforme1)
        ' Company name and subtitle are stamped here, but the range goes into texto15 and texto16
        ' below, not into texto2.
        bdInformes.GrabacionBD("update informes set texto35='" & ComillasSQL(Emp_Nombre) & "', texto34='" & ComillasSQL(espacio) & "'")
        If migracion = True Then
            bdInformes.GrabacionBD("update informes set texto33='Tienda = " & ComillasSQL(tiendaSel) & "'")
        End If
        ' ToShortDateString follows the current culture, so the range format here can differ from
        ' the fixed day/month/year used by the stock listings.
        bdInformes.GrabacionBD("update informes set texto15='Desde: " & desde.ToShortDateString &
                    "',                     texto16='Hasta: " & hasta.ToShortDateString & "'")
    End Sub
    ''' <summary>
    ''' Same thread-and-wait flow as the stock entry points, but without a movement type. The
    ''' provider rule (-1 means all) is applied by the worker.
    ''' </summary>
    Public Sub CrearListadoVentasxProveedores(ByVal desde As Date, ByVal hasta As Date, ByVal codProv As Integer, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Stock(conexion, conexionInformes,
                                          posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codProveedor = codProv
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxProveedores)
        mThreadCarga.Start()
        'mostramos el formulario de espera
        Dim nuevaEsperaListados As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        nuevaEsperaListados.Show()
        Dim bucle As Boolean = True
        Do While bucle = True
            bucle = mThreadCarga.IsAlive
            Application.DoEvents()
            'Cerrar el formulario en el caso de que acabe el thread
            If bucle = False Then
                nuevaEsperaListados.Cerrar()
            End If
        Loop
        ' Sales by provider always uses one report layout.
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.VentasXProveedores.rdlc")
    End Sub

    ''' <summary>
    ''' Shared end step for the WinForms entry points. It runs only after the worker thread has
    ''' ended, and it decides between the report viewer and the no-data form.
    ''' </summary>
    Private Sub MostrarReport(ByVal rpt As String)
        Dim nuevaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        ' ShowDialog blocks until the wait form closes, so the data check below waits for that
        ' form.
        nuevaEspera.ShowDialog()
        ' Principal.HayDatos is given the report connection. Its result alone picks between the
        ' report and the no-data form.
        If Principal.HayDatos(bdInformes) Then
            'si hay datos llamamos al formulario que muestra los datos
            Dim NuevoformListadoEstadistico As New frmGrafico(conexionInformes)
            ' The resource name must match an RDLC embedded in the running assembly, written as
            ' the root namespace followed by the file name.
            NuevoformListadoEstadistico.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            'muestro el informe
            NuevoformListadoEstadistico.Show()
        Else
            'si no hay datos mostramos el formulario de no hay datos
            Dim nodatos As New frmNoHayDatos
            ' The no-data form is centred over the wait-form area. For example, Y 100, area height
            ' 400 and form height 150 give Top = 100 + (200 − 75) = 225.
            nodatos.Top = posicionEspera.Y + (tamañoEspera.Height / 2 - nodatos.Height / 2)
            nodatos.Left = posicionEspera.X + (tamañoEspera.Width / 2 - nodatos.Width / 2)
            nodatos.BackColor = colorEspera.ObtenercolorHijo
            nodatos.Show()
        End If
    End Sub

    '==================================================
    '================ METODOS WPF REPORTES ===========
    '==================================================

    Public Sub CrearListadoStockWPF(ByVal tipoMov As String, ByVal desde As Date, ByVal hasta As Date, ByVal tiendaSel As String)
        'Tres listados de stock usan este metodo
        mCargarDatos = New Listados_Stock(conexion, conexionInformes,
                                          posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        ' The WPF variant fills the worker instance the same way as CrearListadoStock and uses the
        ' same report mapping. Only the waiting and display windows differ.
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.tipoMov = tipoMov
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoStock)
        ' As a background thread, the worker does not keep the process alive if the application
        ' exits while the listing is still being built.
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        ' This call returns only after the worker thread has ended, so the report step below
        ' always sees the finished informes table.
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")

        If tipoMov = "DEVOLUCIONES_PROVEEDOR" Or tipoMov = "REGULARIZACIONES" Then
            MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.StockSinGenerado.rdlc")
        ElseIf tipoMov = "INVENTARIOS" Then
            MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.Inventarios.rdlc")
        Else
            MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.EntradaStock.rdlc")
        End If
    End Sub

    ''' <summary>
    ''' Método que gestiona el flujo del informe de stock por proveedores usando WPF
    ''' </summary>
    Public Sub CrearListadoStockxProveedoresWPF(ByVal tipoMov As String, ByVal desde As Date, ByVal hasta As Date, ByVal codProv As Integer, ByVal tiendaSel As String)
        'Dos listados de stock usan este metodo
        mCargarDatos = New Listados_Stock(conexion, conexionInformes,
                                          posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        ' Same parameters as CrearListadoStockxProveedores. The provider code filters only when it
        ' is greater than 0.
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.tipoMov = tipoMov
        mCargarDatos.codProveedor = codProv
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoStockxProveedores)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")

        ' The report mapping matches the WinForms stock-by-provider method, so inventories go to
        ' StockSinGenerado.
        If tipoMov = "DEVOLUCIONES_PROVEEDOR" Or tipoMov = "INVENTARIOS" Or tipoMov = "REGULARIZACIONES" Then
            MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.StockSinGenerado.rdlc")
        Else
            MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.EntradaStockxProveedor.rdlc")
        End If
    End Sub

    ''' <summary>
    ''' Método que gestiona el flujo del informe de ventas por proveedores usando WPF
    ''' </summary>
    Public Sub CrearListadoVentasxProveedoresWPF(ByVal desde As Date, ByVal hasta As Date, ByVal codProv As Integer, ByVal tiendaSel As String)
        'Listado de ventas por proveedores
        mCargarDatos = New Listados_Stock(conexion, conexionInformes,
                                          posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        ' The provider code is applied by CrearListadoVentasxProveedores, where -1 or below means
        ' all providers.
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codProveedor = codProv
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxProveedores)
        mThreadCarga.IsBackground = True
        mThreadCarga.Start()
        EsperarThreadConBarraWpf("Generando listado", "Espere mientras se prepara el informe...")
        MostrarReportWPF("Listados_Estadisticas_Stock_Agenda_Bonos.VentasXProveedores.rdlc")
    End Sub

    ''' <summary>
    ''' Shows the WPF wait window if it can be created, otherwise a WinForms frmEspera. It pumps
    ''' messages until mThreadCarga ends and then closes whichever window was shown.
    ''' </summary>
    Private Sub EsperarThreadConBarraWpf(ByVal titulo As String, ByVal descripcion As String)
        Dim ventanaEspera = MostrarEsperaWpfListados(titulo, descripcion)
        Dim esperaLegacy As frmEspera = Nothing
        ' A null result covers a missing assembly, a missing type and any reflection failure. Each
        ' of these falls back to the legacy wait form.
        If ventanaEspera Is Nothing Then
            esperaLegacy = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
            esperaLegacy.Show()
        End If

        ' With no thread started, the wait is skipped and the window is closed at once.
        If mThreadCarga IsNot Nothing Then
            Do While mThreadCarga.IsAlive
                Application.DoEvents()
            Loop
        End If

        ' At most one of the two windows exists, so exactly one close path runs, or none if
        ' neither could be shown.
        If ventanaEspera IsNot Nothing Then
            CerrarEsperaWpfListados(ventanaEspera)
        ElseIf esperaLegacy IsNot Nothing Then
            esperaLegacy.Cerrar()
        End If
        ' The final DoEvents lets the closing window repaint before the report window opens.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the WPF preparation window and closes it right away after one message pump. Without
    ''' WPF it falls back to a modal frmEspera, which blocks until that form closes.
    ''' </summary>
    Private Sub MostrarPreparacionInformeWpf()
        Dim ventanaEspera = MostrarEsperaWpfListados("Preparando informe", "Espere mientras se prepara el informe...")
        If ventanaEspera Is Nothing Then
            Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, True)
            espera.ShowDialog()
        Else
            ' Damos un pequeño margen de tiempo para que la espera se pinte antes de continuar
            Application.DoEvents()
            CerrarEsperaWpfListados(ventanaEspera)
        End If
    End Sub

    ''' <summary>
    ''' WPF counterpart of MostrarReport. The wait window stays open while Principal.HayDatos runs
    ''' and is closed before either result window opens.
    ''' </summary>
    Private Sub MostrarReportWPF(ByVal rpt As String)
        Dim ventanaEspera = MostrarEsperaWpfListados("Preparando informe", "Espere mientras se prepara el informe...")
        ' Only the fallback is modal. With the WPF window the method continues at once after one
        ' DoEvents.
        If ventanaEspera Is Nothing Then
            Dim nuevaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
            nuevaEspera.ShowDialog()
        Else
            Application.DoEvents()
        End If
        If Principal.HayDatos(bdInformes) Then
            If ventanaEspera IsNot Nothing Then
                CerrarEsperaWpfListados(ventanaEspera)
            End If
            'si hay datos llamamos al formulario que muestra los datos
            Dim NuevoformListadoEstadistico As New frmGrafico(conexionInformes)
            NuevoformListadoEstadistico.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            'muestro el informe
            NuevoformListadoEstadistico.Show()
        Else
            'si no hay datos mostramos el formulario de no hay datos
            If ventanaEspera IsNot Nothing Then
                CerrarEsperaWpfListados(ventanaEspera)
            End If
            ' The WinForms no-data form, centred as in MostrarReport, is used only when the WPF
            ' no-data window cannot be shown.
            If Not MostrarNoHayDatosWpfListados() Then
                Dim nodatos As New frmNoHayDatos
                nodatos.Top = posicionEspera.Y + (tamañoEspera.Height / 2 - nodatos.Height / 2)
                nodatos.Left = posicionEspera.X + (tamañoEspera.Width / 2 - nodatos.Width / 2)
                nodatos.BackColor = colorEspera.ObtenercolorHijo
                nodatos.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates ListadosWPF's ReportWaitWindow through reflection, configures it with title and
    ''' description, and shows it. Any exception along the way gives Nothing, which tells callers to
    ''' use frmEspera.
    ''' </summary>
    Private Function MostrarEsperaWpfListados(ByVal titulo As String, ByVal descripcion As String) As Object
        Try
            Dim ensamblado = CargarEnsambladoListadosWpf()
            If ensamblado Is Nothing Then Return Nothing

            ' The type is searched first with its namespace, then under "Views.". Both lookups
            ' ignore case and return Nothing instead of throwing when the type is not found.
            Dim tipoVentana = ensamblado.GetType("ListadosWPF.Views.ReportWaitWindow", False, True)
            If tipoVentana Is Nothing Then
                tipoVentana = ensamblado.GetType("Views.ReportWaitWindow", False, True)
            End If
            If tipoVentana Is Nothing Then Return Nothing

            ' The type needs a public parameterless constructor. Activator throws otherwise, and
            ' the Catch turns that into Nothing.
            Dim ventana = Activator.CreateInstance(tipoVentana)
            InvocarMetodoWpf(ventana, "Configurar", New Object() {titulo, descripcion})
            InvocarMetodoWpf(ventana, "Show", Nothing)
            Return ventana
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Closing goes through the window's public Cerrar method. Exceptions are swallowed so a failed
    ''' close never interrupts the listing flow.
    ''' </summary>
    Private Sub CerrarEsperaWpfListados(ByVal ventana As Object)
        If ventana Is Nothing Then Exit Sub
        Try
            InvocarMetodoWpf(ventana, "Cerrar", Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the WPF no-data window was created and its Show call ran without
    ''' error. False makes MostrarReportWPF show the WinForms form instead.
    ''' </summary>
    Private Function MostrarNoHayDatosWpfListados() As Boolean
        Try
            Dim ensamblado = CargarEnsambladoListadosWpf()
            If ensamblado Is Nothing Then Return False

            Dim tipoVentana = ensamblado.GetType("ListadosWPF.Views.ReportNoDataWindow", False, True)
            If tipoVentana Is Nothing Then
                tipoVentana = ensamblado.GetType("Views.ReportNoDataWindow", False, True)
            End If
            If tipoVentana Is Nothing Then Return False

            Dim ventana = Activator.CreateInstance(tipoVentana)
            InvocarMetodoWpf(ventana, "Configurar", New Object() {"No hay datos", "No hay datos para ser mostrados"})
            InvocarMetodoWpf(ventana, "Show", Nothing)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the ListadosWPF assembly. It checks assemblies already loaded, compared
    ''' case-insensitively, then ListadosWPF.dll in three folders in order, then a load by name. Any
    ''' exception, including a failed final load, returns Nothing.
    ''' </summary>
    Private Function CargarEnsambladoListadosWpf() As Reflection.Assembly
        Try
            Dim ensamblados = AppDomain.CurrentDomain.GetAssemblies()
            For Each asm In ensamblados
                If String.Equals(asm.GetName().Name, "ListadosWPF", StringComparison.OrdinalIgnoreCase) Then
                    Return asm
                End If
            Next

            ' Base directory, startup path and current directory are tried in that order, and the
            ' first file that exists is loaded with LoadFrom.
            Dim posiblesRutas = New String() {
                IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ListadosWPF.dll"),
                IO.Path.Combine(Application.StartupPath, "ListadosWPF.dll"),
                IO.Path.Combine(Environment.CurrentDirectory, "ListadosWPF.dll")
            }

            For Each ruta In posiblesRutas
                If IO.File.Exists(ruta) Then
                    Return Reflection.Assembly.LoadFrom(ruta)
                End If
            Next

            ' This load resolves by assembly name through the normal probing rules and throws when
            ' it finds nothing, which the Catch turns into Nothing.
            Return Reflection.Assembly.Load("ListadosWPF")
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Calls a public instance method by name, ignoring case. A null instance or a method that is
    ''' not found returns Nothing without error. Null arguments become an empty array, which suits
    ''' parameterless methods such as Show and Cerrar.
    ''' </summary>
    Private Function InvocarMetodoWpf(ByVal instancia As Object, ByVal nombreMetodo As String, ByVal argumentos As Object()) As Object
        If instancia Is Nothing Then Return Nothing
        If argumentos Is Nothing Then argumentos = New Object() {}
        ' When several public overloads share the name, GetMethod throws AmbiguousMatchException.
        ' A wrong argument count makes Invoke throw. Both exceptions go up to the calling Try
        ' blocks.
        Dim metodo = instancia.GetType().GetMethod(nombreMetodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
        If metodo Is Nothing Then Return Nothing
        Return metodo.Invoke(instancia, argumentos)
    End Function

    'duplica las comillas simples para usar el texto dentro de un literal SQL
    Private Function ComillasSQL(ByVal texto As String) As String
        ' Each single quote becomes two. For example, "l'aire" becomes "l''aire", so the text
        ' stays inside the quoted SQL literal.
        Return Replace(texto, "'", "''")
    End Function

End Class
