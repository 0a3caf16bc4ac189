' Tests the cash register's options window and the windows it opens (count and close, notes,
' expenses, returns and session packs) against a fresh database. App.AppGlobals is shared state
' that these forms read instead of taking arguments, so the constructor resets it for every test,
' including device D1P1 and center C1, which later queries filter on. Each test inserts rows with
' Ejecutar, builds a form for the employee from Empleado, and drives its controls directly or
' through Disparar. It then checks the stored rows with Leer or what the grids and labels show.
' Dialogs that a button opens go through Usar, whose second argument receives the dialog.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Caja

' Las opciones de la caja y sus ventanas sobre una base nueva, con los datos que la caja deja en App.AppGlobals al
' abrirse (la conexión, el centro C1, el redimensionado y el idioma).
Public Class OpcionesTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this runs before every test and undoes
    ''' whatever an earlier test left in the shared globals.
    ''' </summary>
    Public Sub New()
        App.AppGlobals.Connection = cn
        App.AppGlobals.Database = New Utilidades.ConexionBD(cn)
        App.AppGlobals.FormResizer = New Utilidades.Redimensionar(cn, "D1", "P1")
        App.AppGlobals.BusinessName = "D1"
        App.AppGlobals.BusinessCode = "P1"
        App.AppGlobals.DeviceId = "D1P1"
        App.AppGlobals.DocumentPrefix = ""
        App.AppGlobals.LanguageCode = ""
        App.AppGlobals.CenterCode = "C1"
        App.AppGlobals.Languages = New Utilidades.Idiomas()
    End Sub

    ' El empleado 3, Ana Gil, como lo entrega la petición de clave.
    Private Shared Function Empleado() As Object
        ' Code "3" is the employee code that the notes test expects to see in its output.
        Return New App.AppGlobals.PersonRecord("3", "Ana", "Gil", "", "", "", "", 0)
    End Function

    ' Lo que hace el control cuando el usuario lo usa (la ventana aún no se ha mostrado).
    Private Shared Sub Disparar(c As Control, metodo As String)
        ' Calls the control's protected On... method through reflection, which raises the event
        ' and runs the form's handlers without the window being shown. A handler's exception comes
        ' back wrapped by Invoke.
        c.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Opciones_LaCaducidadDeLasTarjetasRegaloYLaLineaPorProductoSeGuardan()
        ' The options window updates this single configuration row, so the row must exist before
        ' the slider moves.
        Ejecutar("INSERT INTO Configuracion_BD (Configuracion_BD_ID) VALUES (1)")
        Dim f As New frmOpcionesCaja(Point.Empty, New Size(800, 600), Empleado())
        Dim barra = Ctl(Of TrackBar)(f, "slCadTarjetaRegalo")
        ' Worked trace: position 5 stores 90 days and shows "90 dias", position 2 stores -1, and
        ' position 1 leaves ReorderLevel at 0.
        barra.Value = 5
        Disparar(barra, "OnScroll")
        Assert.Equal(90L, CLng(Leer("SELECT DiasValidez_TarjetaRegalo FROM Configuracion_BD")))
        Assert.Equal("90 dias", Ctl(Of Label)(f, "lblDiasTarjetaRegalo").Text)
        barra.Value = 2
        Disparar(barra, "OnScroll")
        Assert.Equal(-1L, CLng(Leer("SELECT DiasValidez_TarjetaRegalo FROM Configuracion_BD")))
        barra.Value = 1
        Disparar(barra, "OnScroll")
        Assert.Equal(0, App.AppGlobals.ReorderLevel)
        ' Pedir la cantidad al vender el artículo de este terminal.
        Ejecutar("INSERT INTO Articulos (Codigo) VALUES ('D1P1')", "INSERT INTO Articulos (Codigo) VALUES ('OTRO')")
        ' Setting Checked raises the change event even though the form is hidden. Checking it sets
        ' LinePerProduct and writes "Si" only on the article whose code equals DeviceId, so 'OTRO'
        ' stays NULL. Unchecking writes "No" to the same row.
        Ctl(Of CheckBox)(f, "chkLineaXProducto").Checked = True
        Assert.True(App.AppGlobals.LinePerProduct)
        Assert.Equal("Si", Leer("SELECT Pedir_Cant_SN FROM Articulos WHERE Codigo = 'D1P1'"))
        Assert.Equal(DBNull.Value, Leer("SELECT Pedir_Cant_SN FROM Articulos WHERE Codigo = 'OTRO'"))
        Ctl(Of CheckBox)(f, "chkLineaXProducto").Checked = False
        Assert.Equal("No", Leer("SELECT Pedir_Cant_SN FROM Articulos WHERE Codigo = 'D1P1'"))
    End Sub

    <Fact>
    Public Sub Opciones_ConteoAbreElConteoYCierreDeCaja()
        ' The Personal row uses the device id as codigo and the employee code as Nombre.
        Ejecutar("INSERT INTO Personal (codigo, Nombre) VALUES ('D1P1', '3')")
        ' The Datos folder is created before the click and deleted recursively in Finally, so
        ' later tests start without it.
        Dim datos = Path.Combine(Application.StartupPath, "Datos")
        Directory.CreateDirectory(datos)
        Try
            Disparar(Ctl(Of Button)(New frmOpcionesCaja(Point.Empty, New Size(800, 600), Empleado()), "cmdConteo"), "OnClick")
            ' Matches the form by full type name and counts it only if it is visible, which shows
            ' that the click actually displayed the count window.
            Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(x) x.GetType().FullName = "ConteoCierreCaja.frmPrincipal" AndAlso x.Visible)
        Finally
            Directory.Delete(datos, True)
        End Try
    End Sub

    <Fact(Skip:="Modificar lee antes el tipo de licencia (Utilidades1.ObtenerTipoLic), hecho de textos ocultos: lanza")>
    Public Sub Opciones_ModificarUnaVentaCerrada()
    End Sub

    <Fact>
    Public Sub Observaciones_MuestraLasNotasDeHoyDeEstaCaja()
        ' The three notes cover today for C1, today for another center, and an old date for C1.
        ' Only the first passes both the date filter and the center filter.
        Dim hoy = "#" & Format(Date.Now.Date, "dd/MM/yyyy") & "#"
        Ejecutar("INSERT INTO ObservacionesCaja (FechaHistorico, Automatica, Observacion, Empleado, Estado, CodigoCentro) VALUES (" & hoy & ", 'A 9:30', 'Falta cambio', 3, 1, 'C1')",
                 "INSERT INTO ObservacionesCaja (FechaHistorico, Automatica, Observacion, Empleado, Estado, CodigoCentro) VALUES (" & hoy & ", 'A 9:45', 'Otra caja', 3, 1, 'C2')",
                 "INSERT INTO ObservacionesCaja (FechaHistorico, Automatica, Observacion, Empleado, Estado, CodigoCentro) VALUES (#2020-01-02#, 'A 9:50', 'Antigua', 3, 1, 'C1')")
        Dim notas As String() = Nothing
        ' The callback reads the grid and then closes the dialog, so the modal call started by the
        ' click can return.
        Usar(Sub() Disparar(Ctl(Of Button)(New frmOpcionesCaja(Point.Empty, New Size(800, 600), Empleado()), "cmdObservaciones"), "OnClick"),
             Sub(d)
                 notas = Ctl(Of DataGridView)(d, "lbObservaciones").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                 d.Close()
             End Sub)
        ' The shown text combines employee 3, the time taken from Automatica, and the note after a
        ' colon.
        Assert.Equal({"3 9:30:Falta cambio"}, notas)
    End Sub

    <Fact>
    Public Sub Gastos_ElHistoricoMuestraLosGastosAnotadosYSusConceptos()
        ' The logged expense uses the center code C1 as Dia. The two predefined concepts are the
        ' list that the search box filters.
        Ejecutar("INSERT INTO Caja_Gastos (Dia, Fecha, Hora, Empleado, Cantidad, Concepto) VALUES ('C1', #2026-12-01#, '10:00', '3', 12.5, 'Cafe')",
                 "INSERT INTO Caja_GastosPre (Concepto) VALUES ('Cafeteria')", "INSERT INTO Caja_GastosPre (Concepto) VALUES ('Limpieza')")
        Dim f As New frmGastos(Point.Empty, New Size(800, 600), Empleado())
        ' Button2 loads the history, and the grid shows the expense under its Motivo column.
        Disparar(Ctl(Of Button)(f, "Button2"), "OnClick")
        Dim g = Ctl(Of DataGridView)(f, "gridGastos")
        Assert.Equal({"Cafe"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Motivo").Value)))
        ' Typing "caf" keeps "Cafeteria" and drops "Limpieza". The logged concept "Cafe" is absent
        ' because the list comes only from Caja_GastosPre.
        Ctl(Of TextBox)(f, "txtNuevoConcepto").Text = "caf"
        Assert.Equal({"Cafeteria"}, CType(Ctl(Of ListBox)(f, "lbConcepto").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Concepto"))))
    End Sub

    <Fact(Skip:="La ventana de la caja inicial no se puede crear: las fuentes de su diseño tienen tamaños ocultos (EmbeddedData.ReadSingle), 0")>
    Public Sub CajaInicial_AnotaElImporteDeApertura()
    End Sub

    ' J3 Devolver una línea de una venta (frmAbonoVenta, que las opciones abren con un código de respuesta oculto): la
    ' venta cerrada 7, modificada, muestra sus líneas; elegir la que se devuelve lee la columna de las unidades por un
    ' nombre oculto (StringTable 3203), y ahí se para, antes de grabar la devolución (InsertDetailRow, también oculto).
    <Fact>
    Public Sub Devolucion_MuestraLasLineasDeLaVentaYSeParaAlElegirUna()
        Ejecutar("INSERT INTO venta VALUES ('', 7, 0)",
                 "INSERT INTO detalle_modificaciones_fac (NumFactura, Fecha_modificacion, Precio) VALUES (7, '2024-01-02 10:00:00', 20)",
                 "INSERT INTO detalle_venta (numserie, num_factura, numultimamodificacion, tipo_venta, num_paciente, cantidad, pvp, nombre, cod_producto) VALUES ('', 7, 7, 'Servicio', '', 2, 20, 'Corte', 10)",
                 "INSERT INTO detalle_venta (numserie, num_factura, numultimamodificacion, tipo_venta, num_paciente, cantidad, pvp, nombre, cod_producto) VALUES ('', 7, 7, 'Producto', '', 1, 15, 'Tinte', 11)")
        ' CreditedSaleNumber chooses which closed sale the return form loads: here sale 7 and its
        ' two lines.
        App.AppGlobals.CreditedSaleNumber = 7
        Dim f As New frmAbonoVenta(Point.Empty, New Size(900, 600), Empleado(), False)
        f.Show()
        Assert.Equal({"Corte 2 20", "Tinte 1 15"}, f.grid_Detalles.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("producto_item").Value & " " & r.Cells("cantidad_item").Value & " " & r.Cells("pvp_unidad_item").Value))

        ' Clicking row 1 must throw. InnerException is the handler's own exception, and its stack
        ' trace shows it came from grid_Detalles_CellClick.
        Dim fallo = Record.Exception(Sub() GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.grid_Detalles, {New DataGridViewCellEventArgs(0, 1)}))
        Assert.Contains("grid_Detalles_CellClick", fallo.InnerException.StackTrace)
        ' Because the handler failed, no line reaches the return grid.
        Assert.Equal(0, f.grid_Detalles_abono.Rows.Count)
    End Sub

    <Fact>
    Public Sub Consumos_MuestraLosBonosVigentesDelClienteYLasSesionesQueLeQuedan()
        ' Client 21 has a Masaje pack with 10 sessions and 3 used, while client 22's pack must not
        ' appear.
        Ejecutar("INSERT INTO ConSesiones (codServicio, Descripcion, Sesiones, Consumido, fechaCaducidad, cliente) VALUES (8, 'Masaje', 10, 3, '9999-12-31', 21)",
                 "INSERT INTO ConSesiones (codServicio, Descripcion, Sesiones, Consumido, fechaCaducidad, cliente) VALUES (9, 'Sauna', 5, 0, '9999-12-31', 22)")
        Dim f As New frmInfoConsumos(Point.Empty, New Size(900, 600), "Bonos", 21, "Ana Gil", "bonos", New DataGridView(), New TextBox())
        f.Show()
        Dim bonos = Ctl(Of DataGridView)(f, "gridBonosServ")
        Assert.Equal(1, bonos.Rows.Count)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bonos, {New DataGridViewCellEventArgs(0, 0)})
        ' Worked numbers: 10 sessions minus 3 used leaves the 7 shown as available.
        Assert.Equal({"Masaje", "10", "3", "7"}, {"lblBonoSeleccionado", "lblSesiones", "lblUtilizadas", "lblDisponibles"}.Select(Function(n) Ctl(Of Label)(f, n).Text))
        Assert.Equal("Servicio", f.TipoBono)
    End Sub

End Class
