Imports System.Reflection
Imports System.Windows.Forms

' Los bonos (004) sobre una base nueva, abiertos desde su menú (Inicio Bonos: frm_Principal) como lo hace el programa.
Public Class BonosTests
    Inherits PruebaConBaseDatos

    Private fallo As Exception

    ' El menú de bonos, como lo abre Inicio; Servicios abre el espacio de bonos (frm_AltaBono). Su Load se para en la
    ' consulta oculta de migración (StringTable 5614) y su Shown en la lectura de la licencia (ObtenerTipoLic).
    Private Function Espacio() As Bonos.frm_AltaBono
        ' La ventana única de la prueba anterior se liberó sin cerrarse (el programa la olvida al cerrarla).
        GetType(Bonos.frm_AltaBono).GetField("_currentForm", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Dim menu As New Bonos.frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "")
        menu.Show()
        Dim shown = Record.Exception(Sub() Mostrar(Sub() Ctl(Of Button)(menu, "cmdServicios").PerformClick()))
        Assert.Contains("ObtenerTipoLic", shown.StackTrace)
        Assert.Contains("CargarDatosMigracion", fallo.StackTrace)
        Return Bonos.frm_AltaBono.Instance("")
    End Function

    ' Muestra lo que abre la acción y deja en fallo lo que detuvo su Load.
    Private Sub Mostrar(accion As Action)
        fallo = Nothing
        Dim manejador As Threading.ThreadExceptionEventHandler = Sub(o, a) fallo = a.Exception
        AddHandler Application.ThreadException, manejador
        Try
            accion()
            Application.DoEvents()
        Finally
            RemoveHandler Application.ThreadException, manejador
        End Try
    End Sub

    Private Shared Sub Invocar(objeto As Object, metodo As String, ParamArray argumentos As Object())
        objeto.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(objeto, argumentos)
    End Sub

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    Private Shared Function Recuadros(f As Form, panel As String) As IEnumerable(Of PanelTactil.ObjetoPanel)
        Return Todos(Ctl(Of PanelTactil.PanelTactil)(f, panel)).OfType(Of PanelTactil.ObjetoPanel)()
    End Function

    ' Pulsa el recuadro del panel táctil que lleva ese texto.
    Private Shared Sub Pulsar(f As Form, panel As String, texto As String)
        Dim recuadro = Recuadros(f, panel).First(Function(r) r.TextoBoton = texto OrElse r.TextoLabel = texto)
        Invocar(recuadro, "cmdBoton_Click", recuadro, EventArgs.Empty)
    End Sub

    ' Elige en la lista de bonos (Histórico) la fila del bono y pulsa en ella.
    Private Shared Function ElegirBono(f As Form, numero As Integer) As DataGridView
        Ctl(Of Button)(f, "cmdHistorico").PerformClick()
        Dim rejilla = Ctl(Of DataGridView)(f, "gridBonos")
        Dim fila = rejilla.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("codigo").Value) = numero)
        rejilla.CurrentCell = fila.Cells("codigo")
        Invocar(rejilla, "OnCellClick", New DataGridViewCellEventArgs(0, fila.Index))
        Return rejilla
    End Function

    ' La venta de un bono tal como la abre el espacio (servicio, cliente): su Load crea la venta de la caja y se para
    ' en la consulta oculta de migración (StringTable 5614); detrás, lo demás de su pantalla inicial que no es oculto.
    Private Function Vender() As Bonos.frm_VenderBono
        Espacio()
        Dim f As New Bonos.frm_VenderBono("ALTA BONOS", 5, 7, "Ana")
        Mostrar(AddressOf f.Show)
        Assert.Contains("CargarDatosMigracion", fallo.StackTrace)
        For Each paso In {"CargarDatosIniciales", "LoadPaymentMethods", "LoadEmployeePanels"}
            Invocar(f, paso)
        Next
        Return f
    End Function

    ' J1 Vender un bono a un cliente: diez sesiones por 100 en efectivo, con su empleado. El descuento solo se calcula
    ' mientras un valor oculto lo pide (_cargandoDatos, ResourceBlob 11192): la prueba sigue detrás, sin descuento. La
    ' venta toma el número de bono del contador de la caja y se para en su primera grabación, el guion T-SQL del ticket
    ' (DECLARE, EXEC), que una base Access no ejecuta.
    <Fact>
    Public Sub VenderUnBono_TomaElNumeroDelContadorYSeParaEnElGuionTSQLDelTicket()
        Ejecutar("INSERT INTO Formas_Pago (Codigo, Descripcion) VALUES ('1', 'Efectivo')",
                 "INSERT INTO Formas_Pago (Codigo, Descripcion) VALUES ('2', 'Tarjeta')",
                 "INSERT INTO EMple1 (ID, Nombre, Apellido, TipoRecep, Orden) VALUES (3, 'Luis', 'Gil', 1, 1)",
                 "INSERT INTO EMple1 (ID, Nombre, Apellido, TipoRecep, Orden) VALUES (4, 'Eva', 'Sanz', 0, 2)")
        Dim f = Vender()
        Assert.Equal("Ana", Ctl(Of TextBox)(f, "txtCliente").Text)
        Assert.Equal({"Efectivo", "Tarjeta"}, Recuadros(f, "panelFormasPago").Select(Function(r) r.TextoBoton))
        Assert.Equal({"Luis Gil"}, Recuadros(f, "panelEmpleados").Select(Function(r) r.TextoLabel))
        Ctl(Of TextBox)(f, "txtNumSesiones").Text = "10"
        Ctl(Of TextBox)(f, "txtPrecio").Text = "100"
        Pulsar(f, "panelFormasPago", "Efectivo")
        Assert.Equal("1", Ctl(Of Label)(f, "lblNomFPago").Tag)
        Pulsar(f, "panelEmpleados", "Luis Gil")
        Assert.Equal("Luis Gil", Ctl(Of Label)(f, "lblNomEmpleado").Text)
        Ctl(Of TextBox)(f, "txtDesc").Tag = 0
        Dim venta = Record.Exception(Sub() Ctl(Of Button)(f, "cmdAceptarDeuda").PerformClick())
        Assert.Equal(2L, CLng(Leer("SELECT cont_bonos FROM Contadores")))
        Assert.Contains("SaveSaleTicket", venta.StackTrace)
    End Sub

    ' J2 Las sesiones consumidas de un bono: al elegirlo en la lista se ven sus consumos y cuántos lleva; quitar uno
    ' (Eliminar, tras el aviso) lo borra del histórico, y su incidencia se para en la consulta del empleado, que nombra
    ' otra base (syrovio.usuarios).
    <Fact>
    Public Sub LasSesionesConsumidasDeUnBonoSeVenYSeQuitan()
        Ejecutar("INSERT INTO vis_BonoPorcentajeAnticipoActivo VALUES (8, 'B8', 'Activo', 'Efectivo', '01/01/2020')",
                 "INSERT INTO vis_BonoPorcentajeAnticipoActivo VALUES (9, 'B9', 'Activo', 'Tarjeta', '01/02/2020')",
                 "INSERT INTO bonohistorico (numbono, indice, fecha, empleado) VALUES (9, 1, '03/02/2020', 'Luis')",
                 "INSERT INTO bonohistorico (numbono, indice, fecha, empleado) VALUES (9, 2, '10/02/2020', 'Eva')",
                 "INSERT INTO bonohistorico (numbono, indice, fecha, empleado) VALUES (8, 1, '02/01/2020', 'Eva')")
        Dim f = Espacio()
        Dim rejilla = ElegirBono(f, 9)
        Dim consumos = Ctl(Of DataGridView)(f, "gridConsumos")
        Assert.Equal({"Luis", "Eva"}, consumos.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("empleado").Value)))
        Assert.Equal(2, CInt(rejilla.CurrentRow.Cells("sesionesutilizadas").Value))

        Dim quitar As Exception = Nothing
        Dim avisos = Aceptando(Sub() quitar = Record.Exception(Sub() Invocar(consumos, "OnCellClick", New DataGridViewCellEventArgs(consumos.Columns("Eliminar").Index, 0))))
        Assert.Equal("Avisos", avisos(0))
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM bonohistorico WHERE numbono = 9")))
        Assert.Equal(2L, CLng(Leer("SELECT indice FROM bonohistorico WHERE numbono = 9")))
        Assert.Contains("obtenerCodEmpleado", quitar.InnerException.StackTrace)
    End Sub

    ' Con un cliente elegido, pulsar el recuadro de un servicio (el último cargado) abre su venta una sola vez.
    <Fact>
    Public Sub PulsarUnServicio_AbreSuVentaUnaVez()
        Ejecutar("INSERT INTO vis_Servicios VALUES (5, 'Masaje', 1, 1, '')",
                 "INSERT INTO tbListaServiciosBono VALUES (5, 'ALTA BONOS')")
        Dim f = Espacio()
        Ctl(Of Control)(f, "txtnombre").Tag = 7
        Ctl(Of Control)(f, "frServicios").Tag = "todos"
        Invocar(f, "LoadServicePanels", Drawing.Color.White)
        Dim ventas As New HashSet(Of Form)
        Dim reloj As New Timer() With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each v In Application.OpenForms.OfType(Of Bonos.frm_VenderBono)().Where(Function(m) m.Modal AndAlso m.Visible).ToList()
                                       ventas.Add(v) : v.DialogResult = DialogResult.Cancel
                                   Next
                               End Sub
        reloj.Start()
        Try
            Mostrar(Sub() Pulsar(f, "panelServicios", "Masaje"))
        Finally
            reloj.Stop()
        End Try
        Assert.Equal(1, ventas.Count)
    End Sub

    ' Hace la acción respondiendo Aceptar a cada aviso (MsgBox) que abra; devuelve sus títulos.
    Private Shared Function Aceptando(accion As Action) As List(Of String)
        Dim titulos As New List(Of String)
        Dim reloj As New Timer() With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   Dim aviso = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                   If aviso IsNot Nothing Then titulos.Add(aviso.Text) : aviso.DialogResult = DialogResult.OK
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
        End Try
        Return titulos
    End Function

    ' Un bono vendido a Ana (10 sesiones, 3 usadas) como lo dejan sus líneas de factura y el bono del cliente.
    Private Sub BonoDeAna(numero As Integer)
        Ejecutar("INSERT INTO vis_BonoPorcentajeAnticipoActivo VALUES (" & numero & ", 'B', 'Activo', 'Efectivo', '01/02/2020')",
                 "INSERT INTO hfacturacion_lineas (idFactura, numFactura, Id_bono, IdCliente, idservicio, tipoLinea, Precio, unds, serviciosUtilizados, servicio_bono_facturado, NumeroRelacionadoBono, activado) VALUES (" & numero & ", 40, " & numero & ", 21, 5, 'BONO', 100, 10, 3, 1, '1', 1)",
                 "INSERT INTO bonosClientes (idFactura, serviciosUtilizados, activado) VALUES (" & numero & ", 3, 1)",
                 "INSERT INTO clientef (Numero, nombre, empleado) VALUES (21, 'Ana', 2)",
                 "INSERT INTO hempleados (idEmpleadoEntrada, empleado, cargoEmpresa, idseccion) VALUES (2, 'Luis', '', 0)",
                 "INSERT INTO gestion (empleado, Color) VALUES (2, 'Azul')")
    End Sub

    ' J3 Anular un bono: el espacio abre su anulación con el número de la fila elegida; muestra el cliente y las
    ' sesiones usadas, Aceptar pide el empleado y al elegirlo el bono del cliente se borra, con su incidencia. Las
    ' líneas de factura quedan activas: su UPDATE usa getdate(), de SQL Server.
    <Fact>
    Public Sub AnularUnBono_LoBorraDeLosBonosDelClienteConSuIncidencia()
        BonoDeAna(9)
        Dim f = Espacio()
        ElegirBono(f, 9)
        Dim vistos As String = ""
        Mostrar(Sub() Usar(Sub() Ctl(Of Button)(f, "cmdEliminar").PerformClick(),
             Sub(d)
                 vistos = Ctl(Of Label)(d, "lblCliente").Text & " " & Ctl(Of Label)(d, "lblSesionesUtil").Text
                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
                 Pulsar(d, "panelEmpleados", "Luis-21")
             End Sub))
        Assert.Equal("Ana 3", vistos)
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM bonosClientes WHERE idFactura = 9")))
        Assert.Equal("bonosClientes", CStr(Leer("SELECT Tabla FROM Incidencias WHERE Codigo = 'EliminarBono'")))
        Assert.Equal(1L, CLng(Leer("SELECT activado FROM hfacturacion_lineas WHERE Id_bono = 9")))
    End Sub

    ' Con la factura electrónica activa (TicketBai), la anulación del bono se guarda con el número de factura que calcula,
    ' no con las sesiones usadas (3).
    <Fact>
    Public Sub AnularUnBonoConFacturaElectronica_GuardaLaAnulacionConElNumeroDeFactura()
        BonoDeAna(9)
        Ejecutar("INSERT INTO Configuracion (TicketBai) VALUES (1)")
        FacturacionElectronicaPV.FuncionesComunes.Anulaciones.Clear()
        FacturacionElectronicaPV.FuncionesModificacionFacturas.Rectificativas.Clear()
        Dim f = Espacio()
        ElegirBono(f, 9)
        Mostrar(Sub() Usar(Sub() Ctl(Of Button)(f, "cmdEliminar").PerformClick(),
             Sub(d)
                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
                 Pulsar(d, "panelEmpleados", "Luis-21")
             End Sub))
        Assert.Equal({1L}, FacturacionElectronicaPV.FuncionesComunes.Anulaciones)
    End Sub

    ' Un bono cuya factura tiene deuda no se anula: la anulación muestra el aviso de deuda y esconde Aceptar.
    <Fact>
    Public Sub AnularUnBonoConDeuda_EscondeAceptar()
        BonoDeAna(9)
        Ejecutar("INSERT INTO DeudasClientes (numventa, codcliente, deuda, anulado) VALUES (3, 21, 20, 0)")
        Dim f = Espacio()
        ElegirBono(f, 9)
        Dim aceptar As Boolean = True, deuda As Boolean = False
        Mostrar(Sub() Usar(Sub() Ctl(Of Button)(f, "cmdEliminar").PerformClick(),
             Sub(d)
                 aceptar = Ctl(Of Button)(d, "cmdAceptar").Visible
                 deuda = Ctl(Of Panel)(d, "frBonoDeuda").Visible
                 d.Close()
             End Sub))
        Assert.False(aceptar)
        Assert.True(deuda)
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM bonosClientes WHERE idFactura = 9")))
    End Sub

    ' La lista de bonos: Activos muestra los de hoy (la fecha en el formato de los ajustes, vacío aquí: con la hora, así
    ' que el bono de hoy se escribe al empezar un segundo, en el que se pulsa) e Histórico todos, el último primero.
    <Fact>
    Public Sub LaListaDeBonosMuestraLosDeHoyYElHistorico()
        Dim f = Espacio()
        While Date.Now.Millisecond > 500 : Threading.Thread.Sleep(10) : End While
        Ejecutar("INSERT INTO vis_BonoPorcentajeAnticipoActivo VALUES (8, 'B8', 'Activo', 'Efectivo', '01/01/2020')",
                 "INSERT INTO vis_BonoPorcentajeAnticipoActivo VALUES (9, 'B9', 'Activo', 'Tarjeta', '" & Format(Date.Now, "") & "')")
        Dim rejilla = Ctl(Of DataGridView)(f, "gridBonos")
        Ctl(Of Button)(f, "cmdBonosActivos").PerformClick()
        Assert.Equal({9}, rejilla.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("codigo").Value)))
        Ctl(Of Button)(f, "cmdHistorico").PerformClick()
        Assert.Equal({9, 8}, rejilla.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("codigo").Value)))
    End Sub

    ' El espacio abre en la vista que guarda la configuración (TBEnviar 1: la táctil).
    <Fact>
    Public Sub ConTBEnviarGuardado_ElEspacioAbreEnLaVistaTactil()
        Ejecutar("INSERT INTO Configuracion (Clave, Valor) VALUES ('TBEnviar', '1')")
        Dim f = Espacio()
        Assert.True(Ctl(Of Panel)(f, "frTactil").Visible)
        Assert.False(Ctl(Of Panel)(f, "frLista").Visible)
    End Sub

    ' Las demás pantallas: la venta abre la tarjeta regalo (la de 010) y el vale descuento, y su informe el visor
    ' tras el aviso de espera; el menú del TPV se para en el tamaño de letra oculto de su diseñador.
    <Fact>
    Public Sub LaVentaAbreTarjetaRegaloValeDescuentoEInforme()
        Dim f = Vender()
        Dim abiertas As New List(Of String)
        Dim cerrar As Action(Of Form) = Sub(d)
                                            abiertas.Add(d.GetType.FullName)
                                            d.DialogResult = DialogResult.Cancel
                                        End Sub
        Usar(Sub() Ctl(Of Button)(f, "cmdPagoTarjetaRegalo").PerformClick(), cerrar)
        Usar(Sub() Ctl(Of Button)(f, "cmdPagoValeDescuento").PerformClick(), cerrar)
        Assert.Equal({"ClientesConDeuda.frmSelTarjetaRegalo", "Bonos.frmSelValeDescuento"}, abiertas)

        Mostrar(Sub() Invocar(f, "ShowReport", "sqlListadoFactura.xml"))
        Assert.Null(fallo)
        Assert.True(Application.OpenForms.OfType(Of Bonos.frmGrafico).Single().Visible)

        Dim tpv = Record.Exception(Function() New Bonos.frm_PrincipalTPV(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), ""))
        Assert.Contains("Font", tpv.StackTrace)
    End Sub

    ' Con el precio aún vacío, escribir lo entregado o los importes del pago mixto toma el precio como cero.
    <Fact>
    Public Sub ConElPrecioVacio_LoEntregadoYElPagoMixtoNoFallan()
        Dim f = Vender()
        Ctl(Of TextBox)(f, "txtPrecio").Text = ""
        Assert.Null(Record.Exception(Sub() Ctl(Of TextBox)(f, "txtEntrega").Text = "10"))
        Assert.Equal(10.0, CDbl(Ctl(Of TextBox)(f, "txtCambio").Text))
        Assert.Null(Record.Exception(Sub() Ctl(Of TextBox)(f, "txtMixtoTarjeta").Text = "10"))
        Assert.Null(Record.Exception(Sub() Ctl(Of TextBox)(f, "txtMixtoEfectivo").Text = "10"))
    End Sub

    ' Pagar con una tarjeta regalo cuyo saldo (50) cubre el precio (30): no queda nada por pagar ni por entregar. Con
    ' precio, el botón de la tarjeta se muestra según un valor oculto (ResourceBlob 7556, 0 aquí): se llama a su manejador.
    <Fact>
    Public Sub UnaTarjetaRegaloQueCubreElPrecio_DejaElPrecioACero()
        Ejecutar("INSERT INTO Reembolsos_de_Clientes (célula, importe_tarjeta_regalo, día_caducidad_tarjeta_regalo, estado_reembolso, tipo_reembolso) VALUES (11, 50, '2099-01-01', 'i', 'Tarjeta Regalo')")
        Dim f = Vender()
        Ctl(Of TextBox)(f, "txtPrecio").Text = "30"
        Usar(Sub() Invocar(f, "OnGiftCardButtonClick", f, EventArgs.Empty),
             Sub(d)
                 Ctl(Of TextBox)(d, "txtnumVale").Text = "11"
                 Ctl(Of Button)(d, "cmdAplicaTRegalo").PerformClick()
             End Sub)
        Assert.Equal(0.0, Val(Ctl(Of TextBox)(f, "txtPrecio").Text))
        Assert.Equal(0.0, Val(Ctl(Of TextBox)(f, "txtEntrega").Text))
    End Sub

    ' J4 Devolver un bono: el espacio abre la devolución del bono elegido; su Load muestra las formas de pago y marca
    ' Imprimir según los ajustes de la empresa (lImprFiso 'S'), que guarda en Configuracion, y se para en la consulta de
    ' empleados, de SQL Server (isnull con dos argumentos), como la de los datos del bono (coalesce, char(13)). Elegir la
    ' forma de pago muestra Aceptar, que vuelve a la misma consulta: ningún empleado se elige y nada se devuelve.
    <Fact>
    Public Sub DevolverUnBono_MuestraLasFormasDePagoYSeParaEnLaConsultaTSQLDeEmpleados()
        BonoDeAna(9)
        Ejecutar("INSERT INTO Formas_Pago (Codigo, Descripcion) VALUES ('1', 'Efectivo')",
                 "INSERT INTO Formas_Pago (Codigo, Descripcion) VALUES ('2', 'Tarjeta')",
                 "INSERT INTO Empresa (nidempr, EnableConfBono) VALUES (0, 2)",
                 "INSERT INTO ConfiguracionAjustes (nidempr, lImprFiso) VALUES (0, 'S')")
        Dim f = Espacio()
        ElegirBono(f, 9)
        Dim formas As String() = Nothing, imprimir As Boolean, carga As Exception = Nothing, aceptar As Exception = Nothing
        Dim datos As Exception = Nothing, fPago As Object = Nothing, aceptarVisible As Boolean
        Mostrar(Sub() Usar(Sub() Ctl(Of Button)(f, "cmdDevolucion").PerformClick(),
             Sub(d)
                 carga = fallo
                 formas = Recuadros(d, "panelFormasPago").Select(Function(r) r.TextoBoton).ToArray()
                 imprimir = Ctl(Of CheckBox)(d, "chkImprimir").Checked
                 datos = Record.Exception(Sub() Invocar(d, "LoadBonoData"))
                 Pulsar(d, "panelFormasPago", "Tarjeta")
                 fPago = Ctl(Of Label)(d, "lblNomFPago").Tag
                 aceptarVisible = Ctl(Of Button)(d, "cmdAceptar").Visible
                 aceptar = Record.Exception(Sub() Ctl(Of Button)(d, "cmdAceptar").PerformClick())
                 d.Close()
             End Sub))
        Assert.Contains("LoadEmployeePanels", carga.StackTrace)
        Assert.Equal({"Efectivo", "Tarjeta"}, formas)
        Assert.True(imprimir)
        Assert.Equal("S", CStr(Leer("SELECT Valor FROM Configuracion WHERE Clave = 'ImprimirBonosEfectivo_'")))
        Assert.Contains("LoadBonoData", datos.InnerException.StackTrace)
        Assert.Equal("2", fPago)
        Assert.True(aceptarVisible)
        Assert.Contains("LoadEmployeePanels", aceptar.StackTrace)
    End Sub
End Class
