' Lo que hacen los botones de los cuatro menús de listados (frmPrincipal, frmListadosVentas, frmListadosGenerales y
' frmListadosStock), que ningún archivo tiene: cada botón, y su gemelo lbl, ejecuta el listado de su nombre con el
' método que 026, 030 o esta parte tienen con ese nombre, tras pedir el periodo con frmFechas si el listado lo lleva;
' los que ningún archivo tiene son consultas de Generales. Ayuda, bandera y asistente hacen lo que en las demás
' pantallas del programa. README dice dónde se detiene cada listado.
Imports Listados_Estadisticas_Stock_Agenda_Bonos
Imports Listados_Caja_Ventas

''' <summary>Los listados de un menú, con su conexión, su equipo, su idioma y su zona de espera; guarda los de 026 y 030.</summary>
Friend Class BotonesListados
    ''' <summary>
    ''' The menu form and the child control where the lists show their wait display; PosicionEspera
    ''' and zona.Size are both taken from these two.
    ''' </summary>
    Private ReadOnly menu As Form, zona As Control
    Private ReadOnly conexion, conexionInformes As OleDbConnection
    Private ReadOnly disco, proc, idioma As String
    Private ReadOnly tamaño As Redimensionar
    Private ReadOnly colores As Colorear
    ''' <summary>
    ''' Each list object is created on first use by its accessor below and then reused by every
    ''' later click on this menu. It keeps the wait position and zone size it was built with.
    ''' </summary>
    Private _caja As Listados_Caja, _ventas As Listados_Ventas, _estadisticas As Listados_Estadisticas
    Private _stock As Listados_Stock, _agendaBonos As Listados_Agenda_Bonos

    ''' <summary>
    ''' Only stores what it is given and builds the shared Colorear. No connection is opened here,
    ''' and no list object exists until a button needs one.
    ''' </summary>
    Sub New(menu As Form, zona As Control, conexion As OleDbConnection, conexionInformes As OleDbConnection, disco As String, proc As String,
            tamaño As Redimensionar, idioma As String)
        Me.menu = menu
        Me.zona = zona
        Me.conexion = conexion
        Me.conexionInformes = conexionInformes
        Me.disco = disco
        Me.proc = proc
        Me.tamaño = tamaño
        Me.idioma = idioma
        ' A single Colorear is passed to every list object and to every Generales that this
        ' instance creates.
        colores = New Colorear(conexion, disco, proc, "Listados")
    End Sub

    ''' <summary>
    ''' Recomputed on each read, so a list object gets the position the menu has at the moment that
    ''' object is created.
    ''' </summary>
    Private ReadOnly Property PosicionEspera As Point
        Get
            ' The zone's offset is added to the menu's corner. For example, a menu at (100, 50)
            ' with the zone at (12, 80) gives (112, 130).
            Return New Point(menu.Left + zona.Left, menu.Top + zona.Top)
        End Get
    End Property

    Private Function Estadisticas() As Listados_Estadisticas
        ' Created lazily with an empty store code and False, the same two trailing arguments that
        ' the other four accessors pass.
        If _estadisticas Is Nothing Then _estadisticas = New Listados_Estadisticas(conexion, conexionInformes, PosicionEspera, zona.Size, colores, tamaño, idioma, "", False)
        Return _estadisticas
    End Function

    Private Function Stock() As Listados_Stock
        If _stock Is Nothing Then _stock = New Listados_Stock(conexion, conexionInformes, PosicionEspera, zona.Size, colores, tamaño, idioma, "", False)
        Return _stock
    End Function

    Private Function AgendaBonos() As Listados_Agenda_Bonos
        If _agendaBonos Is Nothing Then _agendaBonos = New Listados_Agenda_Bonos(conexion, conexionInformes, PosicionEspera, zona.Size, colores, tamaño, idioma, "", False)
        Return _agendaBonos
    End Function

    Private Function Caja() As Listados_Caja
        If _caja Is Nothing Then _caja = New Listados_Caja(conexion, conexionInformes, PosicionEspera, zona.Size, colores, tamaño, idioma, "", False)
        Return _caja
    End Function

    Private Function Ventas() As Listados_Ventas
        If _ventas Is Nothing Then _ventas = New Listados_Ventas(conexion, conexionInformes, PosicionEspera, zona.Size, colores, tamaño, idioma, "", False)
        Return _ventas
    End Function

    Private Function ListadoGeneral() As Generales
        ' Unlike the five accessors above, this one builds a new Generales, with fresh ConexionBD
        ' wrappers over the same two connections, on every call.
        Return New Generales(New ConexionBD(conexion), New ConexionBD(conexionInformes), colores, tamaño, idioma, "", False)
    End Function

    ''' <summary>Un listado de Generales: las filas de la consulta, en el informe del nombre del botón.</summary>
    Private Sub General(nombre As String, titulo As String, consulta As String, ParamArray valores As Object())
        ' Mid is 1-based, so starting at 4 drops the first three characters: "cmdGenClientes"
        ' becomes "GenClientes". The valores are passed on in the order of the query's ? marks, as
        ' the period queries below supply desde then hasta.
        ListadoGeneral().CrearListado(Mid(nombre, 4), titulo, consulta, valores)
    End Sub

    ''' <summary>Un listado de Ventas de esta parte (sobre los valores del módulo Principal), en su informe.</summary>
    Private Sub ListadoVentas(listar As Action(Of Ventas), informe As String)
        ' This must run before the next line, because that line reads Principal.col and
        ' Principal.tam, which PasarAPrincipal has just rebuilt for this menu's connection, disk
        ' and processor.
        PasarAPrincipal(conexion, conexionInformes, disco, proc, idioma)
        ' The caller's lambda fills the report data through a Ventas built on the same two
        ' connections. MostrarInforme then opens the named report, so the data is written before
        ' the report reads it.
        listar(New Ventas(New UtilidadesNet.ConexionNet(conexion), New UtilidadesNet.ConexionNet(conexionInformes), Principal.col, Principal.tam, idioma, "", False))
        MostrarInforme(conexionInformes, informe)
    End Sub

    ''' <summary>Lo que hace el botón pulsado; su gemelo lbl (el mismo nombre tras lbl) hace lo que su botón.</summary>
    Sub Pulsar(pulsado As Control)
        ' A label is mapped to its button's name by replacing the "lbl" prefix, so "lblAbonos"
        ' becomes "cmdAbonos". Names without the prefix, such as "Bandera", are kept as they are.
        Dim nombre As String = If(pulsado.Name.StartsWith("lbl"), "cmd" & pulsado.Name.Substring(3), pulsado.Name)
        ' The search passes True, so controls nested inside panels are found as well. If no
        ' control carries the mapped name, the clicked control itself supplies the Text and Tag
        ' used below.
        Dim boton As Control = If(menu.Controls.Find(nombre, True).FirstOrDefault(), pulsado)
        Select Case nombre
            Case "cmd_Ayuda"
                ' The help page name is the menu title in lower case with its spaces removed. A
                ' menu titled "Listados Ventas" opens Ayuda\listadosventas.html under the startup
                ' folder.
                tamaño.AbrirAyuda("", Application.StartupPath & "\Ayuda\" & LCase(Replace(menu.Text, " ", "")) & ".html")
            Case "Bandera"
                ConfRegional.frm_Principal.Instance(conexion, disco, proc, tamaño, idioma).Show()
            Case "cmdAsistenteIA"
                Call New VariablesIniciales().AbrirAsistente()
            Case "cmdProductos"
                Dim frmOrden As New frmOrdenListado(boton.Text, conexion, disco, proc, tamaño)
                ' The product listing runs only when the order dialog is accepted. The button's
                ' text is used as the title, and the chosen order is passed along.
                If frmOrden.ShowDialog(menu) = DialogResult.OK Then ListadoGeneral().CrearListadoProductos_DesdeStock("", boton.Text, Nothing, 0, boton.Text, True, frmOrden.orden)
            Case "cmdEtiquetas"
                AbrirEtiquetas(conexion, conexionInformes, disco, proc, idioma)
            Case "cmdReImpresion"
                ' La reimpresión de un ticket, una factura o un abono, elegido en su pantalla.
                PasarAPrincipal(conexion, conexionInformes, disco, proc, idioma)
                ' PasarAPrincipal runs first, so the module Principal holds this menu's
                ' connections, disk, processor and language when the reprint screen opens.
                Call New ReimpresionTicket().ShowDialog(menu)
            Case "cmdBonosActivos", "cmdBonosCaducados"
                ' One method serves both buttons. The flag is True only for active vouchers, so
                ' "cmdBonosCaducados" passes False.
                AgendaBonos().CrearListadoBonos(nombre = "cmdBonosActivos", "")
            Case "cmdGenClientes"
                General(nombre, "Clientes", "SELECT Codigo, Nombre, Apellidos, Telefono, Direccion FROM clientes ORDER BY Nombre, Apellidos")
            Case "cmdEmpleados"
                General(nombre, "Empleados", "SELECT Codigo, Nombre, Apellidos, TlfMovil, Categoria FROM Empleados ORDER BY Nombre, Apellidos")
            Case "cmdServicios"
                General(nombre, "Servicios", "SELECT CODIGO, cgcNombreServicio, Precio, Duracion FROM SERVICIOS ORDER BY cgcNombreServicio")
            Case "cmdFormasPago"
                General(nombre, "Formas de pago", "SELECT codigo, nombre FROM formapago ORDER BY codigo")
            Case "cmdSecciones"
                General(nombre, "Secciones", "SELECT codigo, nombre FROM seccion ORDER BY nombre")
            Case "cmdProveedores"
                General(nombre, "Proveedores", "SELECT Codigo, Nombre, NIF, Telefono, Direccion FROM Proveedores ORDER BY Nombre")
            Case "cmdPackServicios"
                ' Packs with a removal date are left out, because only rows whose F_BAJA is NULL
                ' are listed.
                General(nombre, "Packs de servicios", "SELECT ciPsCodigo, caPsNombre, caPsObservaciones FROM RaPackServiciostb WHERE F_BAJA IS NULL ORDER BY caPsNombre")
            Case "cmdObservacionesClientes"
                ' Clients whose Observaciones is NULL are not listed either, since NULL <> '' is
                ' not true in SQL.
                General(nombre, "Observaciones de clientes", "SELECT Codigo, Nombre, Apellidos, Observaciones FROM clientes WHERE Observaciones <> '' ORDER BY Nombre, Apellidos")
            Case "cmdClientesConDeposito"
                General(nombre, "Clientes con depósito", "SELECT Codigo, Nombre, Apellidos, DinDeposito FROM clientes WHERE DinDeposito > 0 ORDER BY Nombre, Apellidos")
            Case "cmdCarteles"
                General(nombre, "Carteles", "SELECT Codigo, Descripcion, Precio FROM Productos ORDER BY Descripcion")
            Case "cmdcontrolhorario"
                General(nombre, "Control horario", "SELECT Codigo, Nombre, Apellidos FROM Empleados WHERE ControlHorario = True ORDER BY Nombre, Apellidos")
            Case "cmdBajoMinimo"
                General(nombre, "Productos bajo el mínimo", "SELECT Codigo, Descripcion, Stock, StockMinimo FROM Productos WHERE Stock < StockMinimo ORDER BY Descripcion")
            ' Every name not matched above asks for a period. If the date dialog is cancelled,
            ' nothing is listed. A name that ListarPeriodo does not match lists nothing once the
            ' dates are chosen.
            Case Else
                Dim desde, hasta As Date
                ' This call is made before each date prompt, on every path through this branch.
                PasarA010(conexion, disco, proc, tamaño, idioma)
                If PedirFechas(menu, desde, hasta) Then ListarPeriodo(nombre, boton, desde, hasta)
        End Select
    End Sub

    ''' <summary>Los listados de un periodo.</summary>
    Private Sub ListarPeriodo(nombre As String, boton As Control, desde As Date, hasta As Date)
        Select Case nombre
            Case "cmdEntradaStock", "cmdVentas", "cmdDevoluciones", "cmdRegularizaciones", "cmdInventarios", "cmdDevProveedor", "cmdTraspasos", "cmdDevConsumo", "cmdBajasConsumo"
                ' Several stock buttons share one method, and the button's Tag tells it which
                ' stock movement to list. For a label, the Tag comes from its twin button found
                ' above.
                Stock().CrearListadoStock(CStr(boton.Tag), desde, hasta, "")
            Case "cmdCitasDia", "cmdCitasPendientes", "cmdCitasAnuladas", "cmdCitasAusentes"
                AgendaBonos().CrearListadoCitas(CStr(boton.Tag), desde, hasta, "")
            Case "cmdHistXClientes"
                ' El histórico de un cliente: el cliente, en la búsqueda de clientes.
                PasarAPrincipal(conexion, conexionInformes, disco, proc, idioma)
                ' The client search works with the Principal values set just above. The history is
                ' built only if a client is chosen with OK, and buscar.Valor identifies that
                ' client.
                Dim buscar As New frmBuscarCliente
                If buscar.ShowDialog(menu) = DialogResult.OK Then Ventas().CrearListadoHistoricoXClientes(desde, hasta, True, "", buscar.Valor, "", "")
            Case "cmdRetiradas"
                ' Las retiradas de caja, día a día (el gráfico de retiradas del menú de estadísticas).
                PasarAPrincipal(conexion, conexionInformes, disco, proc, idioma)
                ' A new chart object is built on each click, with the wait position taken at that
                ' moment and the button's text as its title.
                Call New GraficosRetiradas(PosicionEspera, zona.Size, idioma, False).MostrarRetiradas(boton.Text, desde, hasta, True, "", "", False)
            Case "cmdVentasUnProducto", "cmdVentasUnServicio"
                ' El producto o el servicio, por su código.
                Dim codigo As String = InputBox("Código", boton.Text)
                If codigo = "" Then Return
                If nombre = "cmdVentasUnProducto" Then
                    ' Val reads the leading number and ignores the rest, and CLng rounds it:
                    ' "0042" gives 42, "42abc" gives 42, "abc" gives 0. "P" is passed for both the
                    ' product and the service list.
                    Ventas().CrearListadoVentasUnProducto(desde, hasta, True, "", "P", CLng(Val(codigo)))
                Else
                    Ventas().CrearListadoVentasUnServicio(desde, hasta, True, "", "P", CLng(Val(codigo)))
                End If
            Case "cmdEstadisticasGastos" : Estadisticas().CrearListadoGastos(desde, hasta, "")
            Case "cmdDescuentosRealizados" : Estadisticas().CrearListadoDescuentosRealizados(desde, hasta, True, "")
            Case "cmdOcupacionXHoras" : Estadisticas().CrearListadoOcupacionXHoras(desde, hasta, True, "")
            ' Only the start date of the period is used by this listing. The end date chosen in
            ' the dialog is ignored.
            Case "cmdClientesPerdidos" : Estadisticas().CrearListadoClientesPerdidos(desde, "")
            ' Both ranking buttons use one method, and the last argument is True only for the
            ' visits ranking.
            Case "cmdRankingXFacturacion", "cmdRankingVisitas" : Estadisticas().CrearListadoRankingFacturacion(desde, hasta, True, "", nombre = "cmdRankingVisitas")
            Case "cmdVisitasXSeccion" : Estadisticas().CrearListadoVentasXSecciones(desde, hasta, True, "")
            Case "cmdBeneficiosXServicios" : Estadisticas().CrearListadoBeneficiosServicios(desde, hasta, "")
            ' Los beneficios y los envíos a talleres, de todos los proveedores, secciones, marcas, autores o talleres (-1).
            Case "cmdBeneficios" : Estadisticas().CrearListadoBeneficios(desde, hasta, -1, "")
            Case "cmdBeneficiosXSeccion" : Estadisticas().CrearListadoBeneficiosXSeccion(desde, hasta, -1, "")
            Case "cmdBeneficiosXMarca" : Estadisticas().CrearListadoBeneficiosXMarca(desde, hasta, -1, "")
            Case "cmdBeneficiosAutor" : Estadisticas().CrearListadoBeneficiosAutores(desde, hasta, -1, "")
            Case "cmdEnviosATalleres" : Estadisticas().CrearListadoArreglos(desde, hasta, -1, "")
            ' Los de caja y de ventas de 030 (de todas las tiendas, completos).
            Case "cmdCajaDiariaGeneral" : Caja().CrearListadoCajaDiariaGeneral(desde, hasta, True, "", False, -1)
            Case "cmdCajaDiariaFormatoTicket" : Caja().CrearListadoCajaDiariaGeneralFormatoTicket(desde, hasta, True, "")
            Case "cmdDiariaResumido" : Caja().CrearListadoCajaDiariaGeneralTotalizadoClientes(desde, hasta, True, "", True, -1)
            Case "cmdventaseliminadas" : Ventas().CrearListadoVentasEliminada(desde, hasta, "")
            Case "cmdValesDescuento" : Caja().CrearListadoEmisionValesDescuento(desde, hasta, "", 0)
            Case "cmdTarjetasRegalo" : Caja().CrearListadoTarjetaRegalo(desde, hasta, "")
            Case "cmdAbonos" : Caja().CrearListadoAbonos(desde, hasta, "")
            Case "cmdCajaGeneralXEmpleados" : Caja().CrearListadoCajaDiariaGeneralxEmpleados(desde, hasta, True, "", "", -1)
            Case "cmdAlbaranes" : Caja().CrearListadoAlbaran(desde, hasta, True, "")
            Case "cmdVentasXFormasPago" : Ventas().CrearListadoVentasXFormasPago(desde, hasta, True, "")
            Case "cmdFPagoXDias" : Ventas().CrearListadoVentasXFormasPagoXDias(desde, hasta, True, "")
            Case "cmdVentasXSecciones" : Ventas().CrearListadoVentasXSecciones(desde, hasta, True, "")
            Case "cmdConsumoBonos" : Ventas().CrearListadoConsumoBonos(desde, hasta, True, "", -1, "", False)
            Case "cmdPendientesPago" : Ventas().CrearListadoPendientesPago("", desde, hasta)
            Case "cmdProductosVendidos" : Ventas().CrearListadoProductosVendidos(desde, hasta, True, "", -1, "", -1)
            Case "cmdCajaTotalesDia" : Ventas().CrearListadoVentasTotalesxDia(desde, hasta, True, "")
            Case "cmdResumenContable" : Ventas().CrearInformeResumenContable(desde, hasta, "")
            Case "cmdResumenContableRD" : Ventas().CrearInformeResumenContableTotalizado_RD(desde, hasta, "")
            Case "cmdRepDominicana" : Ventas().crearInformeResumenVentasRepDominicana(desde, hasta)
            Case "cmdVentasXPackServicios" : Ventas().CrearListadoVentasxPackSpa(desde, hasta, True, "", "")
            Case "cmdVentasXServicios" : Ventas().CrearListadoVentasxServicios(desde, hasta, True, "", "")
            Case "cmdVentasXProductos" : Ventas().CrearListadoVentasxProductos(desde, hasta, True, "", "P")
            Case "cmdVentasXImpuestos" : Ventas().CrearListadoVentasXImpuestos(desde, hasta, True, "")
            Case "cmdVentasXMarcas" : Ventas().CrearListadoVentasXMarcas(desde, hasta, True, "")
            Case "cmdVentasXEditoriales" : Ventas().CrearListadoVentasXEditoriales(desde, hasta, True, "")
            Case "cmdVentasXTemporadas" : Ventas().CrearListadoVentasXTemporadas(desde, hasta, True, "")
            ' Los de Ventas de esta parte: los cierres de caja, las ventas por empleados, los pedidos a proveedores.
            Case "cmdReimpCierres" : ListadoVentas(Sub(v) v.CierresCajaFormatoTicket(desde, hasta), "Listados_Principal.cierredecaja2.rdlc")
            Case "cmdHistoricoXEmpleados" : ListadoVentas(Sub(v) v.CrearInformeVentasXProductosEmpleados(desde, hasta, -1), "Listados_Principal.VentasXProductosEmpleados.rdlc")
            Case "cmdReImpresionPed" : ListadoVentas(Sub(v) v.CrearInformePedidosAProveedor(desde, hasta), "Listados_Principal.PedidosAProveedor.rdlc")
            ' Las facturas modificadas (las incidencias de ventas del periodo) y las ventas por horas (el gráfico de horas): los
            ' de esta parte, en el SQL de Access de su base; los de 030 de ese nombre leen tablas y SQL de SQL Server.
            Case "cmdModFacturas" : ListadoVentas(Sub(v) v.CrearListadoModificaciones(desde, hasta, "FACTURA"), "Listados_Principal.LogModificaciones.rdlc")
            ' Like the retirements chart, this is built after PasarAPrincipal, with "BARRAS" as
            ' the chart format.
            Case "cmdVentasXHoras"
                PasarAPrincipal(conexion, conexionInformes, disco, proc, idioma)
                Call New GraficosCaja(PosicionEspera, zona.Size, idioma, False).MostrarReportXHoras(boton.Text, desde, hasta, True, "", "BARRAS", False)
            ' Los que ningún archivo tiene: consultas del periodo.
            Case "cmdcajainicial"
                ' Here and below, desde and hasta fill the two ? marks in that order.
                General(nombre, "Caja inicial", "SELECT fecha, empleado, importe FROM caja_inicial WHERE fecha BETWEEN ? AND ? ORDER BY fecha", desde, hasta)
            Case "cmdStockXDia"
                General(nombre, "Stock por día", "SELECT fecha, codigo, nombre, tipo, Cantidad FROM historicoStock WHERE fecha BETWEEN ? AND ? ORDER BY fecha, codigo", desde, hasta)
            Case "cmdCumpleaños"
                ' Birthdays are compared as month × 100 + day, ignoring the year. From 15 March to
                ' 2 April gives 315 to 402, so a client born on 20 March (320) is listed. Results
                ' are ordered by month and then by day.
                General(nombre, "Cumpleaños", "SELECT Codigo, Nombre, Apellidos, FechaNacimiento FROM clientes WHERE Month(FechaNacimiento) * 100 + Day(FechaNacimiento) BETWEEN ? AND ? ORDER BY Month(FechaNacimiento), Day(FechaNacimiento)",
                        desde.Month * 100 + desde.Day, hasta.Month * 100 + hasta.Day)
            Case "cmdProductosXFechaAlta"
                General(nombre, "Productos por fecha de alta", "SELECT Codigo, Descripcion, Precio, FechaAlta FROM Productos WHERE FechaAlta BETWEEN ? AND ? ORDER BY FechaAlta", desde, hasta)
            Case "cmdProductosNoVendidos"
                ' A product is listed only if no invoice line of type 'P' carries its code on an
                ' invoice dated inside the period.
                General(nombre, "Productos no vendidos", "SELECT Codigo, Descripcion, Precio FROM Productos WHERE Codigo NOT IN (SELECT detalle_factura.codigo FROM detalle_factura INNER JOIN cabecera_factura ON detalle_factura.num_factura = cabecera_factura.numero WHERE detalle_factura.tipo_venta = 'P' AND cabecera_factura.fechaventa BETWEEN ? AND ?) ORDER BY Descripcion", desde, hasta)
            Case "cmdProductosBajaRotacion"
                ' Because of the inner joins, only products that sold at least one unit in the
                ' period appear. They are ordered by units sold, ascending, so the slowest sellers
                ' come first.
                General(nombre, "Productos de baja rotación", "SELECT Productos.Codigo, Productos.Descripcion, Sum(detalle_factura.unidades) AS Unidades FROM Productos INNER JOIN (detalle_factura INNER JOIN cabecera_factura ON detalle_factura.num_factura = cabecera_factura.numero) ON Productos.Codigo = detalle_factura.codigo WHERE detalle_factura.tipo_venta = 'P' AND cabecera_factura.fechaventa BETWEEN ? AND ? GROUP BY Productos.Codigo, Productos.Descripcion ORDER BY Sum(detalle_factura.unidades)", desde, hasta)
        End Select
    End Sub
End Class

''' <summary>Los botones del menú de listados de ventas y caja (y sus gemelos lbl), la ayuda y la bandera: nada abre
''' este menú y solo sus campos están en el repositorio (su conexión, la de informes); el equipo, el tamaño y el idioma
''' son los que fijan los menús (ProgramSupport.AppSettings).</summary>
Partial Public Class frmListadosVentas
    ''' <summary>
    ''' Created on the first click and reused for every later click while the form lives.
    ''' </summary>
    Private _botones As BotonesListados

    ''' <summary>
    ''' One handler serves every button, label, help control and flag on this menu. The sender alone
    ''' tells Pulsar which listing to run.
    ''' </summary>
    Private Sub Boton_Click(sender As Object, e As EventArgs) Handles Bandera.Click, cmd_Ayuda.Click, cmdAbonos.Click, cmdAlbaranes.Click,
            cmdCajaDiariaFormatoTicket.Click, cmdCajaDiariaGeneral.Click, cmdCajaGeneralXEmpleados.Click, cmdCajaTotalesDia.Click,
            cmdClientesConDeposito.Click, cmdConsumoBonos.Click, cmdDiariaResumido.Click, cmdFPagoXDias.Click, cmdHistXClientes.Click,
            cmdHistoricoXEmpleados.Click, cmdModFacturas.Click, cmdPendientesPago.Click, cmdProductosVendidos.Click, cmdReImpresion.Click,
            cmdReimpCierres.Click, cmdRepDominicana.Click, cmdResumenContable.Click, cmdResumenContableRD.Click, cmdStockXDia.Click,
            cmdTarjetasRegalo.Click, cmdValesDescuento.Click, cmdVentasUnProducto.Click, cmdVentasUnServicio.Click, cmdVentasXEditoriales.Click,
            cmdVentasXFormasPago.Click, cmdVentasXHoras.Click, cmdVentasXImpuestos.Click, cmdVentasXMarcas.Click, cmdVentasXPackServicios.Click,
            cmdVentasXProductos.Click, cmdVentasXSecciones.Click, cmdVentasXServicios.Click, cmdVentasXTemporadas.Click, cmdventaseliminadas.Click,
            lblAbonos.Click, lblCajaDiariaFormatoTicket.Click, lblCajaDiariaGeneral.Click, lblCajaGeneralXEmpleados.Click, lblClientesConDeposito.Click,
            lblConsumoBonos.Click, lblDiariaResumido.Click, lblHistXClientes.Click, lblHistoricoXEmpleados.Click, lblModFacturas.Click,
            lblPendientesPago.Click, lblReImpresion.Click, lblReimpCierres.Click, lblResumenContable.Click, lblTarjetasRegalo.Click,
            lblValesDescuento.Click, lblVentasUnProducto.Click, lblVentasUnServicio.Click, lblVentasXFormasPago.Click, lblVentasXImpuestos.Click,
            lblVentasXMarcas.Click, lblVentasXPackServicios.Click, lblVentasXProductos.Click, lblVentasXSecciones.Click, lblventaseliminadas.Click
        ' frHijo is the zone where the wait display appears. The settings are read only once, on
        ' the first click, so later changes to AppSettings do not reach this BotonesListados.
        If _botones Is Nothing Then _botones = New BotonesListados(Me, frHijo, _databaseConnection._conexion, _secondaryConnection._conexion,
            ProgramSupport.AppSettings.nom_disco, ProgramSupport.AppSettings.nom_procesador, ProgramSupport.AppSettings.ScreenLayout, ProgramSupport.AppSettings.idiomaTraducir)
        _botones.Pulsar(CType(sender, Control))
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Closing needs no cleanup here, since BotonesListados opens no connection of its own.
        Close()
    End Sub
End Class
