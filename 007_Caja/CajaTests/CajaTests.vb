Imports System.IO
Imports System.Windows.Forms
Imports Caja

' La ventana de la caja (frm_Caja) y sus diálogos sobre una base nueva, con lo que la caja deja en AppGlobals al abrirse.
Public Class CajaTests
    Inherits PruebaConBaseDatos

    Private Sub Preparar()
        App.AppGlobals.Connection = cn
        App.AppGlobals.Database = New Utilidades.ConexionBD(cn)
        App.AppGlobals.FormResizer = New Utilidades.Redimensionar(cn, "D1", "P1")
        App.AppGlobals.BusinessName = "D1"
        App.AppGlobals.BusinessCode = "P1"
        App.AppGlobals.DocumentPrefix = ""
        App.AppGlobals.Languages = New Utilidades.Idiomas
        ' New Venta se para en una consulta oculta: la venta empieza detrás (como en VentaTests).
        App.AppGlobals.CurrentSale = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Venta)), Venta)
    End Sub

    Private Shared Function Mostrar(Of T As Form)(f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' J1 Abrir la caja: "Inicio Caja" abre la ventana maximizada sobre una base nueva y su Load la prepara (New Venta, la
    ' pantalla inicial); al mostrarse comprueba la licencia, que sigue en vigor: la lectura del tipo de licencia
    ' (Utilidades1.ObtenerTipoLic) no da ninguno y el programa acaba ahí. Se prueba en otro proceso, que es el que se para.
    <Fact>
    Public Sub InicioCajaAbreLaVentanaHastaLaComprobacionDeLicencia()
        Dim raiz As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(raiz, "PuntoVenta.sln"))
            raiz = Path.GetDirectoryName(raiz.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim inicio As New ProcessStartInfo("mono", Path.Combine(raiz, "bin", "Inicio.exe") & " Caja") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        inicio.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(inicio)
            Dim salida = p.StandardOutput.ReadToEndAsync()
            Dim errores As String = p.StandardError.ReadToEnd()
            Assert.True(p.WaitForExit(60000))
            Assert.NotEqual(0, p.ExitCode)
            Assert.Contains("at Caja.frm_Caja.CheckLicense", errores & salida.Result)
            Assert.DoesNotContain("ResizeWhenMaximized", errores & salida.Result)
        End Using
    End Sub

    ' J2 Entrar con la clave del director (empresas.clave); al tercer fallo el diálogo se cierra con Abort.
    <Fact>
    Public Sub LaClaveDelDirectorEntraYTresFallosCierran()
        Ejecutar("INSERT INTO empresas (clave) VALUES ('1234')")
        Preparar()
        Dim f = Mostrar(New frmPedirClave(New Drawing.Point(0, 0), New Drawing.Size(600, 400), True))
        Ctl(Of TextBox)(f, "txtClave").Text = "1234"
        Ctl(Of Button)(f, "Button1").PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)

        f = Mostrar(New frmPedirClave(New Drawing.Point(0, 0), New Drawing.Size(600, 400), True))
        Ctl(Of TextBox)(f, "txtClave").Text = "0000"
        For i = 1 To 2
            Usar(Sub() Ctl(Of Button)(f, "Button1").PerformClick(), Sub(d) d.Close())
        Next
        Ctl(Of Button)(f, "Button1").PerformClick()
        Assert.Equal(DialogResult.Abort, f.DialogResult)
    End Sub

    ' J2 Entrar como empleado: la lista de empleados (lista_productos_reposicion) se lee, y sus botones se paran al
    ' alinear su etiqueta, un valor oculto (EmbeddedData 48580 en AppGlobals.CreateTouchButton).
    <Fact>
    Public Sub LosBotonesDeLosEmpleadosSeParanEnLaAlineacionOculta()
        Ejecutar("INSERT INTO lista_productos_reposicion (id, producto, precio, categoria) VALUES (3, 'Ana', '12,00 EUR', '77')")
        Preparar()
        Dim fallo As Exception = Nothing
        Dim manejador As Threading.ThreadExceptionEventHandler = Sub(o, a) fallo = a.Exception
        AddHandler Application.ThreadException, manejador
        Try
            Mostrar(New frmPedirClave(New Drawing.Point(0, 0), New Drawing.Size(600, 400), False))
        Finally
            RemoveHandler Application.ThreadException, manejador
        End Try
        Assert.Contains("CreateTouchButton", fallo.StackTrace)
        Assert.Contains("LoadPanelItems", fallo.StackTrace)
    End Sub

    ' J4 Editar una línea: la lupa muestra el descuento de la línea en %, y el teclado en pantalla cambia las unidades.
    <Fact>
    Public Sub LaLupaMuestraElDescuentoYElTecladoCambiaLasUnidades()
        Preparar()
        Dim rejilla As New DataGridView With {.AllowUserToAddRows = False}
        For Each columna In {"cod_o_serie", "nombre_item", "precio_unit_item", "nomempleado_item", "cod_empleado", "unidades_item", "PVP_item", "IntroducidoPorHost_item"}
            rejilla.Columns.Add(columna, columna)
        Next
        rejilla.Rows.Add("", "Corte", 20, "Ana", 1, 3, 45, 15)
        Dim f = Mostrar(New frmLupa(New Drawing.Point(0, 0), New Drawing.Size(800, 600), rejilla.Rows(0), New TextBox))
        Assert.Equal(25.0, CDbl(Ctl(Of TextBox)(f, "txtdescuento_item").Text))

        f.Activate()
        f.txtunidades_item.Focus()
        f.txtNuevoValor.Focus()
        f.Button9.PerformClick()
        f.cmdAceptarDeuda.PerformClick()
        Assert.Equal(6.0, CDbl(f.txtunidades_item.Text))
    End Sub

    ' J5 Descuento por porcentaje: más de 100 se borra, y aceptar devuelve el valor escrito.
    <Fact>
    Public Sub ElDescuentoEnPorcentajeNoPasaDeCien()
        Preparar()
        Dim f = Mostrar(New frmDescuento(New Drawing.Point(0, 0), New Drawing.Size(400, 300), "Dto. %", "%"))
        Dim caja = Ctl(Of TextBox)(f, "txtDescuento")
        caja.Text = "150"
        Assert.Equal("", caja.Text)
        caja.Text = "10"
        Ctl(Of Button)(f, "cmdAceptarDescuento").PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Assert.Equal(10.0, f.Valor)
    End Sub

    ' J8 Historial del cliente (009): la ventana se construye y se para al leer el nombre del cliente, con una
    ' consulta oculta (App.Reports.StringTable 71347).
    <Fact>
    Public Sub ElHistorialSeParaEnLaConsultaOcultaDelNombre()
        Dim ex = Record.Exception(Sub() Mostrar(New Clientes.frmHistorial(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "", "", False, 1, 7)))
        Assert.Contains("GetNameById", ex.StackTrace)
    End Sub

    ' J12 Ventas activas: se listan las abiertas de la tienda (no las del cliente 1) y se abre la elegida.
    <Fact>
    Public Sub VentasActivasDevuelveLaElegida()
        Ejecutar("INSERT INTO cajaVentasEnc (Num_Venta, Estatus, Id_Caja, ID_Cliente) VALUES (8, 'Activo', 1, 1)",
                 "INSERT INTO cajaVentasEnc (Num_Venta, Estatus, Id_Caja, ID_Cliente) VALUES (9, 'Activo', 1, 5)",
                 "INSERT INTO cajaVentasEnc (Num_Venta, Estatus, Id_Caja, ID_Cliente) VALUES (10, 'Cerrado', 1, 5)")
        Preparar()
        Dim f = Mostrar(New frmVentasActivas(New Drawing.Point(0, 0), New Drawing.Size(600, 400), Nothing))
        Dim rejilla = Ctl(Of DataGridView)(f, "gridVentas")
        Assert.Equal(1, rejilla.Rows.Count)
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Assert.Equal(9L, f.Valor)
    End Sub

End Class
