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
        App.AppGlobals.CurrentSale = New Venta(App.AppGlobals.Database)
    End Sub

    Private Shared Function Mostrar(Of T As Form)(f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' J1 Abrir la caja: "Inicio Caja" abre la ventana maximizada sobre una base nueva y su Load la prepara (New Venta, la
    ' pantalla inicial); al mostrarse comprueba la licencia, que sigue en vigor: la consulta del tipo de licencia
    ' (Utilidades1.ObtenerTipoLic) está hecha de textos ocultos, su aviso de error queda abierto y la caja detrás. Se
    ' prueba en otro proceso, que sigue abierto hasta que la prueba lo cierra (la parada en la licencia: CajaAbierta).
    <Fact>
    Public Sub InicioCajaDejaLaCajaAbiertaHastaLaComprobacionDeLicencia()
        Dim raiz As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(raiz, "PuntoVenta.sln"))
            raiz = Path.GetDirectoryName(raiz.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim inicio As New ProcessStartInfo("mono", Path.Combine(raiz, "bin", "Inicio.exe") & " Caja") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        inicio.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(inicio)
            Dim errores = p.StandardError.ReadToEndAsync()
            Dim abierta As Boolean = Not p.WaitForExit(20000)
            If abierta Then p.Kill()
            p.WaitForExit()
            Assert.True(abierta, errores.Result)
        End Using
    End Sub

    ' La caja abierta como la abre "Inicio Caja": su Load la prepara y su Shown se para en la licencia (J1), que sigue en
    ' vigor; las pruebas siguen detrás. ConAvisos: mientras dura la acción, los avisos (salvo los de consulta, que contesta
    ' AvisosConsulta) se cierran y se anotan, y la ventana T, al abrirse, recibe lo que haría el usuario.
    Private Function CajaAbierta() As frm_Caja
        Dim f As New frm_Caja(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "")
        Dim licencia = Record.Exception(Sub() f.Show())
        Assert.Contains("CheckLicense", licencia.StackTrace)
        Return f
    End Function

    Friend Shared Function ConAvisos(Of T As Form)(accion As Action, usuario As Action(Of T)) As List(Of String)
        Dim avisos As New List(Of String)
        Dim hecho As Boolean = False
        Dim reloj As New Timer() With {.Interval = 100}
        ' Lo que para un Load de la ventana (un valor oculto) no la cierra: se anota.
        Dim parada As Threading.ThreadExceptionEventHandler = Sub(o, a) avisos.Add(a.Exception.TargetSite.Name)
        AddHandler Application.ThreadException, parada
        AddHandler reloj.Tick, Sub()
                                   Dim modal = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(m) m.Modal)
                                   If TypeOf modal Is T Then
                                       If Not hecho AndAlso usuario IsNot Nothing Then hecho = True : usuario(CType(modal, T))
                                   ElseIf modal IsNot Nothing AndAlso modal.Text <> AvisosConsulta.Titulo Then
                                       avisos.Add(modal.Text) : modal.Close()
                                   End If
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
            RemoveHandler Application.ThreadException, parada
        End Try
        Return avisos
    End Function

    ' J2 Una venta de dos líneas para un cliente, cobrada en efectivo con cambio. Detrás de la comprobación del límite de
    ' la licencia (Venta, al abrir la venta): la venta toma su número del contador (ParametrosBD NumVenta) (su fila de
    ' tblVentas es un lote de dos INSERT que ningún motor ejecuta: no se graba); cada línea (VentaItem, con el precio fijo del artículo y su impuesto) se escribe en el
    ' ticket y se para al pedir el índice de su línea, una consulta oculta (StringTable 114791). Con el total de las dos
    ' líneas, el cobro da el cambio, toma la factura del contador y la caja muestra la última venta.
    <Fact>
    Public Sub UnaVentaDeDosLineasSeCobraEnEfectivoYLaCajaMuestraLaUltima()
        Preparar()
        Dim f = CajaAbierta()
        Dim venta = App.AppGlobals.CurrentSale
        venta.AbrirNuevaVenta(App.AppGlobals.Database, 5, "Ana Gil", "3")
        Assert.Equal(1L, CLng(App.AppGlobals.CurrentSaleNumber))
        Assert.Equal(2L, CLng(Leer("SELECT Valor FROM ParametrosBD WHERE ValorParBD = 'NumVenta'")))

        Dim empleados As New List(Of Object) From {New App.AppGlobals.PersonRecord("3", "Ana", "Gil", "", "", "", "", 0)}
        For Each item In {New App.AppGlobals.ItemRecord("10", "Corte", "", "", "", 20, 0, 21, 0, 0, 0), New App.AppGlobals.ItemRecord("11", "Tinte", "", "", "", 15, 0, 21, 0, 0, 0)}
            Dim fallo = Record.Exception(Sub() venta.VentaItem(App.AppGlobals.Database, item, empleados, 1, f.grid_Detalles, f.CajaText_Pago, ""))
            Assert.Contains("ObtenerIndiceDetalleFacturaTemp", fallo.StackTrace)
        Next
        Dim filas = f.grid_Detalles.Rows.Cast(Of DataGridViewRow)
        Assert.Equal({"10", "11"}, filas.Select(Function(r) CStr(r.Cells("id").Value)))
        Assert.Equal({20.0, 15.0}, filas.Select(Function(r) CDbl(r.Cells("Importe").Value)))
        Assert.Equal({4.2, 3.15}, filas.Select(Function(r) CDbl(r.Cells("IVAImporte").Value)))
        Assert.Equal({"3", "3"}, filas.Select(Function(r) CStr(r.Cells("cod_empleado").Value)))

        f.CajaText_Pago.Text = "35"
        f.cmdTerminarVenta.Visible = True
        ConAvisos(Of frmCobrar_Estetica)(Sub() f.cmdTerminarVenta.PerformClick(),
                                         Sub(c)
                                             c.SeleccionFPago(1, "Formas/Efectivo")
                                             Ctl(Of TextBox)(c, "txtEntrega").Text = "50"
                                             Ctl(Of Button)(c, "cmdTerminarVenta").PerformClick()
                                         End Sub)

        Assert.Equal(2L, CLng(Leer("SELECT Valor FROM ParametrosBD WHERE ValorParBD = 'NumUltimaFactura'")))
        Assert.True(f.fr_UltimaVenta.Visible)
        Assert.Equal({35.0, 50.0, 15.0}, {CDbl(f.txtTotal.Text), CDbl(f.txtEntrega.Text), CDbl(f.txtCambio.Text)})
        Assert.Equal("Forma de pago: Efectivo", f.lblFormaPago.Text)
        Assert.Equal("1", f.lblUltimaFactura.Text)
    End Sub

    ' J5 Cobrar una venta con otra fecha que la de hoy: la caja lo pregunta (Venta.ComprobarFechaVenta) y, si no se
    ' acepta, no abre el cobro ni toma número de factura.
    <Fact>
    Public Sub UnaVentaConOtraFechaNoSeCobraSinAceptarlo()
        Preparar()
        Dim f = CajaAbierta()
        f.CajaText_Pago.Text = "35"
        f.cmdTerminarVenta.Visible = True
        f.dtpFechaVenta.Value = Date.Today.AddDays(1)
        Dim cobro As frmCobrar_Estetica = Nothing
        Dim avisos = ConAvisos(Of frmCobrar_Estetica)(Sub() f.cmdTerminarVenta.PerformClick(), Sub(c) cobro = c)

        Assert.Equal({"Venta"}, avisos)
        Assert.Null(cobro)
        Assert.Equal(1L, CLng(Leer("SELECT Valor FROM ParametrosBD WHERE ValorParBD = 'NumUltimaFactura'")))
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

    ' J5 Un descuento sin número (una coma sola) no se acepta: el diálogo responde No y Valor queda en 0.
    <Fact>
    Public Sub UnDescuentoSinNumeroNoSeAcepta()
        Preparar()
        Dim f = Mostrar(New frmDescuento(New Drawing.Point(0, 0), New Drawing.Size(400, 300), "Dto. %", "%"))
        Ctl(Of TextBox)(f, "txtDescuento").Text = ","
        Ctl(Of Button)(f, "cmdAceptarDescuento").PerformClick()
        Assert.Equal(DialogResult.No, f.DialogResult)
        Assert.Equal(0.0, f.Valor)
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
