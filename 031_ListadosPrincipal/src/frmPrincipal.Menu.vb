' Lo que frmPrincipal no tiene (solo sus campos están en el repositorio): su diseño, su constructor, el que abre
' Inicio, y los botones unidos a los listados que ya hay (026 stock, estadísticas, agenda y bonos; 030 caja y
' ventas; Generales de esta parte). README dice qué botones no tienen listado en el programa.
Imports Listados_Estadisticas_Stock_Agenda_Bonos
Imports Listados_Caja_Ventas

Partial Public Class frmPrincipal
    Private _idioma, _disco, _proc As String

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String)
        InitializeComponent()
        _instance = Me
        _idioma = idioma
        _disco = disco
        _proc = proc
        _conexionPrincipal = New ConexionBD(conexion)
        _conexionAuxiliar = New ConexionBD(AbrirInformes())
        ProgramSupport.AppSettings.ScreenLayout = tamaño
        ProgramSupport.AppSettings.FormColors = New Colorear(conexion, disco, proc, "Listados")
        RememberSize(Me, EventArgs.Empty)
        PasarA010(conexion, disco, proc, tamaño, idioma)
    End Sub

    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        tmrIdiomas = New Timer(_components)
        fr_cabecera = New Panel With {.Name = "fr_cabecera", .Dock = DockStyle.Top, .Height = 50}
        lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Listados", .AutoSize = True, .Location = New Point(60, 15), .Font = New Font(Font.FontFamily, 14)}
        ImagenTitulo = New Button With {.Name = "ImagenTitulo", .Size = New Size(45, 45), .Location = New Point(3, 3)}
        Bandera = New PictureBox With {.Name = "Bandera", .Size = New Size(40, 30), .Location = New Point(400, 10)}
        fr_Zoom1 = New Button With {.Name = "fr_Zoom1", .Size = New Size(30, 30), .Location = New Point(450, 10)}
        fr_Zoom2 = New Button With {.Name = "fr_Zoom2", .Size = New Size(30, 30), .Location = New Point(485, 10)}
        fr_Zoom3 = New Button With {.Name = "fr_Zoom3", .Size = New Size(30, 30), .Location = New Point(520, 10)}
        fr_Zoom4 = New Button With {.Name = "fr_Zoom4", .Size = New Size(30, 30), .Location = New Point(555, 10)}
        LblInfo_Zoom1 = New Label With {.Name = "LblInfo_Zoom1", .Text = "Tamaño Normal 1X (Blanco sobre Negro)", .Visible = False, .AutoSize = True}
        LblInfo_Zoom2 = New Label With {.Name = "LblInfo_Zoom2", .Text = "Tamaño Mediano-Alto 1,3X (Blanco sobre Azul)", .Visible = False, .AutoSize = True}
        LblInfo_Zoom3 = New Label With {.Name = "LblInfo_Zoom3", .Text = "Tamaño Grande 1,5X (Blanco sobre Rosa)", .Visible = False, .AutoSize = True}
        LblInfo_Zoom4 = New Label With {.Name = "LblInfo_Zoom4", .Text = "Tamaño Muy Grande 2X (Negro sobre Blanco)", .Visible = False, .AutoSize = True}
        lblInfo_bandera = New Label With {.Name = "lblInfo_bandera", .Text = "Selecciona el idioma en el que quieras ver el programa", .Visible = False, .AutoSize = True}
        Frame4 = New Panel With {.Name = "Frame4", .Visible = False}
        lbIdiomas = New ListBox With {.Name = "lbIdiomas"}
        Frame4.Controls.Add(lbIdiomas)
        fr_cabecera.Controls.AddRange({lblTitulo, ImagenTitulo, Bandera, fr_Zoom1, fr_Zoom2, fr_Zoom3, fr_Zoom4, LblInfo_Zoom1, LblInfo_Zoom2, LblInfo_Zoom3, LblInfo_Zoom4, lblInfo_bandera, Frame4})
        fr_SeparacionH1 = New Panel With {.Name = "fr_SeparacionH1", .Dock = DockStyle.Top, .Height = 3}
        fr_botones = New Panel With {.Name = "fr_botones", .Dock = DockStyle.Bottom, .Height = 45}
        cmd_Salir = New Button With {.Name = "cmd_Salir", .Text = "Salir", .Size = New Size(100, 35), .Location = New Point(5, 5)}
        cmd_Ayuda = New Button With {.Name = "cmd_Ayuda", .Text = "Ayuda", .Size = New Size(100, 35), .Location = New Point(110, 5)}
        BotonAyuda1 = New BotonAyuda.BotonAyuda With {.Name = "BotonAyuda1", .Location = New Point(215, 5)}
        lblInfoNoDatos = New Label With {.Name = "lblInfoNoDatos", .Text = "No hay Datos", .Visible = False, .AutoSize = True, .Location = New Point(320, 15)}
        fr_botones.Controls.AddRange({cmd_Salir, cmd_Ayuda, BotonAyuda1, lblInfoNoDatos})
        frHijo = New Panel With {.Name = "frHijo", .Dock = DockStyle.Fill, .AutoScroll = True}

        Dim x As Integer = 5
        Grupo(x, Panel1, "Panel1", Label1, "Label1", "Generales",
              Boton(cmdGenClientes, "cmdGenClientes", "Clientes"), Boton(cmdProductos, "cmdProductos", "Productos"),
              Boton(cmdEmpleados, "cmdEmpleados", "Empleados"), Boton(cmdServicios, "cmdServicios", "Servicios"),
              Boton(cmdFormasPago, "cmdFormasPago", "Formas de pago"), Boton(cmdSecciones, "cmdSecciones", "Secciones"),
              Boton(cmdProveedores, "cmdProveedores", "Proveedores"), Boton(cmdCumpleaños, "cmdCumpleaños", "Cumpleaños"),
              Boton(cmdPackServicios, "cmdPackServicios", "Packs de servicios"), Boton(cmdObservacionesClientes, "cmdObservacionesClientes", "Observaciones de clientes"),
              Boton(cmdProductosXFechaAlta, "cmdProductosXFechaAlta", "Productos por fecha de alta"), Boton(cmdEtiquetas, "cmdEtiquetas", "Etiquetas"),
              Boton(cmdCarteles, "cmdCarteles", "Carteles"), Boton(cmdcontrolhorario, "cmdcontrolhorario", "Control horario"),
              Boton(cmdClientesConDeposito, "cmdClientesConDeposito", "Clientes con depósito"), Boton(cmdAsistenteIA, "cmdAsistenteIA", "Asistente"))
        Grupo(x, Panel3, "Panel3", Label2, "Label2", "Caja",
              Boton(cmdCajaDiariaGeneral, "cmdCajaDiariaGeneral", "Caja diaria general"), Boton(cmdDiariaResumido, "cmdDiariaResumido", "Caja diaria resumida"),
              Boton(cmdCajaDiariaFormatoTicket, "cmdCajaDiariaFormatoTicket", "Caja diaria en ticket"), Boton(cmdCajaGeneralXEmpleados, "cmdCajaGeneralXEmpleados", "Caja por empleados"),
              Boton(cmdCajaTotalesDia, "cmdCajaTotalesDia", "Totales por día"), Boton(cmdReImpresion, "cmdReImpresion", "Reimpresión de tickets"),
              Boton(cmdReimpCierres, "cmdReimpCierres", "Reimpresión de cierres"), Boton(cmdcajainicial, "cmdcajainicial", "Caja inicial"),
              Boton(cmdRetiradas, "cmdRetiradas", "Retiradas"), Boton(cmdventaseliminadas, "cmdventaseliminadas", "Ventas eliminadas"),
              Boton(cmdModFacturas, "cmdModFacturas", "Facturas modificadas"), Boton(cmdAbonos, "cmdAbonos", "Abonos"),
              Boton(cmdAlbaranes, "cmdAlbaranes", "Albaranes"), Boton(cmdResumenContable, "cmdResumenContable", "Resumen contable"),
              Boton(cmdResumenContableRD, "cmdResumenContableRD", "Resumen contable RD"), Boton(cmdRepDominicana, "cmdRepDominicana", "Rep. Dominicana"))
        Grupo(x, Panel4, "Panel4", Label3, "Label3", "Ventas",
              Boton(cmdProductosVendidos, "cmdProductosVendidos", "Productos vendidos"), Boton(cmdVentasXHoras, "cmdVentasXHoras", "Ventas por horas"),
              Boton(cmdPendientesPago, "cmdPendientesPago", "Pendientes de pago"), Boton(cmdHistoricoXEmpleados, "cmdHistoricoXEmpleados", "Histórico por empleados"),
              Boton(cmdHistXClientes, "cmdHistXClientes", "Histórico por clientes"), Boton(cmdVentasXImpuestos, "cmdVentasXImpuestos", "Ventas por impuestos"),
              Boton(cmdVentasXSecciones, "cmdVentasXSecciones", "Ventas por secciones"), Boton(cmdVentasXFormasPago, "cmdVentasXFormasPago", "Ventas por formas de pago"),
              Boton(cmdVentasXPackServicios, "cmdVentasXPackServicios", "Ventas por packs"), Boton(cmdVentasXProductos, "cmdVentasXProductos", "Ventas por productos"),
              Boton(cmdVentasXServicios, "cmdVentasXServicios", "Ventas por servicios"), Boton(cmdVentasUnProducto, "cmdVentasUnProducto", "Ventas de un producto"),
              Boton(cmdVentasUnServicio, "cmdVentasUnServicio", "Ventas de un servicio"), Boton(cmdVentasXEditoriales, "cmdVentasXEditoriales", "Ventas por editoriales"),
              Boton(cmdVentasXMarcas, "cmdVentasXMarcas", "Ventas por marcas"), Boton(cmdVentasXTemporadas, "cmdVentasXTemporadas", "Ventas por temporadas"),
              Boton(cmdFPagoXDias, "cmdFPagoXDias", "Formas de pago por días"), Boton(cmdStockXDia, "cmdStockXDia", "Stock por día"),
              Boton(cmdValesDescuento, "cmdValesDescuento", "Vales descuento"), Boton(cmdTarjetasRegalo, "cmdTarjetasRegalo", "Tarjetas regalo"),
              Boton(cmdConsumoBonos, "cmdConsumoBonos", "Consumo de bonos"))
        Grupo(x, Panel2, "Panel2", Label5, "Label5", "Stock",
              Boton(cmdEntradaStock, "cmdEntradaStock", "Entrada de stock", "ENTRADAS"), Boton(cmdVentas, "cmdVentas", "Ventas", "VENTAS"),
              Boton(cmdDevoluciones, "cmdDevoluciones", "Devoluciones de cliente", "DEVOLUCIONES"), Boton(cmdRegularizaciones, "cmdRegularizaciones", "Regularizaciones", "REGULARIZACIONES"),
              Boton(cmdInventarios, "cmdInventarios", "Inventarios", "INVENTARIOS"), Boton(cmdDevProveedor, "cmdDevProveedor", "Devoluciones a proveedor", "DEVOLUCIONES_PROVEEDOR"),
              Boton(cmdTraspasos, "cmdTraspasos", "Traspasos", "TRASPASOS"), Boton(cmdDevConsumo, "cmdDevConsumo", "Devoluciones consumo", "DEV_CONSUMO"),
              Boton(cmdBajasConsumo, "cmdBajasConsumo", "Bajas consumo", "BAJAS_CONSUMO"), Boton(cmdBajoMinimo, "cmdBajoMinimo", "Productos bajo el mínimo"),
              Boton(cmdProductosNoVendidos, "cmdProductosNoVendidos", "Productos no vendidos"), Boton(cmdProductosBajaRotacion, "cmdProductosBajaRotacion", "Productos baja rotación"),
              Boton(cmdReImpresionPed, "cmdReImpresionPed", "Reimpresión pedidos"))
        Grupo(x, frmvarios, "frmvarios", Label8, "Label8", "Estadísticas",
              Boton(cmdEstadisticasGastos, "cmdEstadisticasGastos", "Gastos"), Boton(cmdDescuentosRealizados, "cmdDescuentosRealizados", "Descuentos realizados"),
              Boton(cmdClientesPerdidos, "cmdClientesPerdidos", "Clientes perdidos"), Boton(cmdOcupacionXHoras, "cmdOcupacionXHoras", "Ocupación por horas"),
              Boton(cmdVisitasXSeccion, "cmdVisitasXSeccion", "Visitas por sección"), Boton(cmdRankingVisitas, "cmdRankingVisitas", "Ranking de visitas"),
              Boton(cmdRankingXFacturacion, "cmdRankingXFacturacion", "Ranking por facturación"), Boton(cmdBeneficios, "cmdBeneficios", "Beneficios"),
              Boton(cmdBeneficiosXMarca, "cmdBeneficiosXMarca", "Beneficios por marca"), Boton(cmdBeneficiosAutor, "cmdBeneficiosAutor", "Beneficios por autor"),
              Boton(cmdBeneficiosXSeccion, "cmdBeneficiosXSeccion", "Beneficios por sección"), Boton(cmdBeneficiosXServicios, "cmdBeneficiosXServicios", "Beneficios por servicios"),
              Boton(cmdEnviosATalleres, "cmdEnviosATalleres", "Envíos a talleres"))
        Grupo(x, frAgenda, "frAgenda", Label4, "Label4", "Agenda",
              Boton(cmdCitasDia, "cmdCitasDia", "Citas", "0"), Boton(cmdCitasPendientes, "cmdCitasPendientes", "Citas pendientes", "1"),
              Boton(cmdCitasAnuladas, "cmdCitasAnuladas", "Citas anuladas", "2"), Boton(cmdCitasAusentes, "cmdCitasAusentes", "Citas ausentes", "3"))
        Grupo(x, frBonos, "frBonos", Label7, "Label7", "Bonos",
              Boton(cmdBonosActivos, "cmdBonosActivos", "Bonos activos"), Boton(cmdBonosCaducados, "cmdBonosCaducados", "Bonos caducados"))
        Label6 = New Label With {.Name = "Label6"}
        Panel5 = New Panel With {.Name = "Panel5"}

        Name = "frmPrincipal"
        Text = "Listados"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(1000, 700)
        Controls.AddRange({frHijo, fr_SeparacionH1, fr_cabecera, fr_botones})
    End Sub

    Private Shared Function Boton(ByRef campo As Button, nombre As String, texto As String, Optional etiqueta As String = Nothing) As Button
        campo = New Button With {.Name = nombre, .Text = texto, .Tag = etiqueta, .Size = New Size(150, 45)}
        Return campo
    End Function

    ''' <summary>Un panel con su título y sus botones en columna, a la derecha del anterior.</summary>
    Private Sub Grupo(ByRef x As Integer, ByRef panel As Panel, nombre As String, ByRef titulo As Label, nombreTitulo As String, texto As String, ParamArray botones As Button())
        titulo = New Label With {.Name = nombreTitulo, .Text = texto, .Location = New Point(3, 3), .Size = New Size(150, 20)}
        panel = New Panel With {.Name = nombre, .Location = New Point(x, 5), .Size = New Size(156, 28 + 48 * botones.Length)}
        panel.Controls.Add(titulo)
        For i = 0 To botones.Length - 1
            botones(i).Location = New Point(3, 25 + 48 * i)
            panel.Controls.Add(botones(i))
        Next
        frHijo.Controls.Add(panel)
        x += panel.Width + 5
    End Sub

    Private ReadOnly Property Conexion As OleDbConnection
        Get
            Return _conexionPrincipal._conexion
        End Get
    End Property

    Private ReadOnly Property ConexionInformes As OleDbConnection
        Get
            Return _conexionAuxiliar._conexion
        End Get
    End Property

    Private ReadOnly Property PosicionEspera As Point
        Get
            Return New Point(Left + frHijo.Left, Top + frHijo.Top)
        End Get
    End Property

    Private Function Estadisticas() As Listados_Estadisticas
        If _listadoEstadisticas Is Nothing Then _listadoEstadisticas = New Listados_Estadisticas(Conexion, ConexionInformes, PosicionEspera, frHijo.Size, ProgramSupport.AppSettings.FormColors, ProgramSupport.AppSettings.ScreenLayout, _idioma, "", False)
        Return _listadoEstadisticas
    End Function

    Private Function Stock() As Listados_Stock
        If _listadoStock Is Nothing Then _listadoStock = New Listados_Stock(Conexion, ConexionInformes, PosicionEspera, frHijo.Size, ProgramSupport.AppSettings.FormColors, ProgramSupport.AppSettings.ScreenLayout, _idioma, "", False)
        Return _listadoStock
    End Function

    Private Function AgendaBonos() As Listados_Agenda_Bonos
        If _listadoAgendaBonos Is Nothing Then _listadoAgendaBonos = New Listados_Agenda_Bonos(Conexion, ConexionInformes, PosicionEspera, frHijo.Size, ProgramSupport.AppSettings.FormColors, ProgramSupport.AppSettings.ScreenLayout, _idioma, "", False)
        Return _listadoAgendaBonos
    End Function

    Private Function Caja() As Listados_Caja
        If _listadoCaja Is Nothing Then _listadoCaja = New Listados_Caja(Conexion, ConexionInformes, PosicionEspera, frHijo.Size, ProgramSupport.AppSettings.FormColors, ProgramSupport.AppSettings.ScreenLayout, _idioma, "", False)
        Return _listadoCaja
    End Function

    Private Function Ventas() As Listados_Ventas
        If _listadoVentas Is Nothing Then _listadoVentas = New Listados_Ventas(Conexion, ConexionInformes, PosicionEspera, frHijo.Size, ProgramSupport.AppSettings.FormColors, ProgramSupport.AppSettings.ScreenLayout, _idioma, "", False)
        Return _listadoVentas
    End Function

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub Stock_Click(sender As Object, e As EventArgs) Handles cmdEntradaStock.Click, cmdVentas.Click, cmdDevoluciones.Click, cmdRegularizaciones.Click,
            cmdInventarios.Click, cmdDevProveedor.Click, cmdTraspasos.Click, cmdDevConsumo.Click, cmdBajasConsumo.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Stock().CrearListadoStock(CStr(CType(sender, Control).Tag), desde, hasta, "")
    End Sub

    Private Sub cmdProductos_Click(sender As Object, e As EventArgs) Handles cmdProductos.Click
        Dim frmOrden As New frmOrdenListado(cmdProductos.Text, Conexion, "", "", ProgramSupport.AppSettings.ScreenLayout)
        If frmOrden.ShowDialog(Me) = DialogResult.OK Then
            Dim listado As New Generales(_conexionPrincipal, _conexionAuxiliar, ProgramSupport.AppSettings.FormColors, ProgramSupport.AppSettings.ScreenLayout, _idioma, "", False)
            listado.CrearListadoProductos_DesdeStock("", cmdProductos.Text, Nothing, 0, cmdProductos.Text, True, frmOrden.orden)
        End If
    End Sub

    Private Sub cmdEtiquetas_Click(sender As Object, e As EventArgs) Handles cmdEtiquetas.Click
        AbrirEtiquetas(Conexion, ConexionInformes, _disco, _proc, _idioma)
    End Sub

    ''' <summary>El histórico de un cliente: el periodo, y el cliente en la búsqueda de clientes.</summary>
    Private Sub cmdHistXClientes_Click(sender As Object, e As EventArgs) Handles cmdHistXClientes.Click
        Dim desde, hasta As Date
        If Not PedirFechas(Me, desde, hasta) Then Return
        PasarAPrincipal(Conexion, ConexionInformes, _disco, _proc, _idioma)
        Dim buscar As New frmBuscarCliente
        If buscar.ShowDialog(Me) = DialogResult.OK Then Ventas().CrearListadoHistoricoXClientes(desde, hasta, True, "", buscar.Valor, "", "")
    End Sub

    ''' <summary>Las retiradas de caja del periodo, día a día (el gráfico de retiradas del menú de estadísticas).</summary>
    Private Sub cmdRetiradas_Click(sender As Object, e As EventArgs) Handles cmdRetiradas.Click
        Dim desde, hasta As Date
        If Not PedirFechas(Me, desde, hasta) Then Return
        PasarAPrincipal(Conexion, ConexionInformes, _disco, _proc, _idioma)
        Dim retiradas As New GraficosRetiradas(PosicionEspera, frHijo.Size, _idioma, False)
        retiradas.MostrarRetiradas(cmdRetiradas.Text, desde, hasta, True, "", "", False)
    End Sub

    ''' <summary>La reimpresión de un ticket, una factura o un abono, elegido en su pantalla.</summary>
    Private Sub cmdReImpresion_Click(sender As Object, e As EventArgs) Handles cmdReImpresion.Click
        PasarAPrincipal(Conexion, ConexionInformes, _disco, _proc, _idioma)
        Dim reimpresion As New ReimpresionTicket
        reimpresion.ShowDialog(Me)
    End Sub

    Private Sub Citas_Click(sender As Object, e As EventArgs) Handles cmdCitasDia.Click, cmdCitasPendientes.Click, cmdCitasAnuladas.Click, cmdCitasAusentes.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then AgendaBonos().CrearListadoCitas(CStr(CType(sender, Control).Tag), desde, hasta, "")
    End Sub

    Private Sub Bonos_Click(sender As Object, e As EventArgs) Handles cmdBonosActivos.Click, cmdBonosCaducados.Click
        AgendaBonos().CrearListadoBonos(sender Is cmdBonosActivos, "")
    End Sub

    Private Sub cmdEstadisticasGastos_Click(sender As Object, e As EventArgs) Handles cmdEstadisticasGastos.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Estadisticas().CrearListadoGastos(desde, hasta, "")
    End Sub

    Private Sub cmdDescuentosRealizados_Click(sender As Object, e As EventArgs) Handles cmdDescuentosRealizados.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Estadisticas().CrearListadoDescuentosRealizados(desde, hasta, True, "")
    End Sub

    Private Sub cmdOcupacionXHoras_Click(sender As Object, e As EventArgs) Handles cmdOcupacionXHoras.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Estadisticas().CrearListadoOcupacionXHoras(desde, hasta, True, "")
    End Sub

    Private Sub cmdClientesPerdidos_Click(sender As Object, e As EventArgs) Handles cmdClientesPerdidos.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Estadisticas().CrearListadoClientesPerdidos(desde, "")
    End Sub

    Private Sub Ranking_Click(sender As Object, e As EventArgs) Handles cmdRankingXFacturacion.Click, cmdRankingVisitas.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Estadisticas().CrearListadoRankingFacturacion(desde, hasta, True, "", sender Is cmdRankingVisitas)
    End Sub

    Private Sub cmdVisitasXSeccion_Click(sender As Object, e As EventArgs) Handles cmdVisitasXSeccion.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Estadisticas().CrearListadoVentasXSecciones(desde, hasta, True, "")
    End Sub

    Private Sub cmdBeneficiosXServicios_Click(sender As Object, e As EventArgs) Handles cmdBeneficiosXServicios.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Estadisticas().CrearListadoBeneficiosServicios(desde, hasta, "")
    End Sub

    ''' <summary>Los beneficios y los envíos a talleres, de todos los proveedores, secciones, marcas, autores o talleres (-1).</summary>
    Private Sub Beneficios_Click(sender As Object, e As EventArgs) Handles cmdBeneficios.Click, cmdBeneficiosXSeccion.Click, cmdBeneficiosXMarca.Click,
            cmdBeneficiosAutor.Click, cmdEnviosATalleres.Click
        Dim desde, hasta As Date
        If Not PedirFechas(Me, desde, hasta) Then Return
        If sender Is cmdBeneficios Then
            Estadisticas().CrearListadoBeneficios(desde, hasta, -1, "")
        ElseIf sender Is cmdBeneficiosXSeccion Then
            Estadisticas().CrearListadoBeneficiosXSeccion(desde, hasta, -1, "")
        ElseIf sender Is cmdBeneficiosXMarca Then
            Estadisticas().CrearListadoBeneficiosXMarca(desde, hasta, -1, "")
        ElseIf sender Is cmdBeneficiosAutor Then
            Estadisticas().CrearListadoBeneficiosAutores(desde, hasta, -1, "")
        Else
            Estadisticas().CrearListadoArreglos(desde, hasta, -1, "")
        End If
    End Sub

    Private Sub cmdCajaDiariaFormatoTicket_Click(sender As Object, e As EventArgs) Handles cmdCajaDiariaFormatoTicket.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Caja().CrearListadoCajaDiariaGeneralFormatoTicket(desde, hasta, True, "")
    End Sub

    Private Sub cmdDiariaResumido_Click(sender As Object, e As EventArgs) Handles cmdDiariaResumido.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Caja().CrearListadoCajaDiariaGeneralTotalizadoClientes(desde, hasta, True, "", True, -1)
    End Sub

    Private Sub cmdventaseliminadas_Click(sender As Object, e As EventArgs) Handles cmdventaseliminadas.Click
        Dim desde, hasta As Date
        If PedirFechas(Me, desde, hasta) Then Caja().ListadoDetallesBorrados(desde, hasta, True, "", False, -1)
    End Sub
    ''' <summary>Los listados de caja y de ventas de 030 que piden solo el periodo (de todas las tiendas, completos).</summary>
    Private Sub CajaYVentas_Click(sender As Object, e As EventArgs) Handles cmdValesDescuento.Click, cmdTarjetasRegalo.Click, cmdAbonos.Click,
            cmdCajaGeneralXEmpleados.Click, cmdAlbaranes.Click, cmdVentasXFormasPago.Click, cmdFPagoXDias.Click, cmdVentasXSecciones.Click,
            cmdConsumoBonos.Click, cmdPendientesPago.Click, cmdVentasXHoras.Click, cmdProductosVendidos.Click, cmdCajaTotalesDia.Click,
            cmdResumenContable.Click, cmdResumenContableRD.Click, cmdRepDominicana.Click, cmdModFacturas.Click, cmdVentasXPackServicios.Click,
            cmdVentasXServicios.Click
        Dim desde, hasta As Date
        If Not PedirFechas(Me, desde, hasta) Then Return
        If sender Is cmdValesDescuento Then
            Caja().CrearListadoEmisionValesDescuento(desde, hasta, "", 0)
        ElseIf sender Is cmdTarjetasRegalo Then
            Caja().CrearListadoTarjetaRegalo(desde, hasta, "")
        ElseIf sender Is cmdAbonos Then
            Caja().CrearListadoAbonos(desde, hasta, "")
        ElseIf sender Is cmdCajaGeneralXEmpleados Then
            Caja().CrearListadoCajaDiariaGeneralxEmpleados(desde, hasta, True, "", "", -1)
        ElseIf sender Is cmdAlbaranes Then
            Caja().CrearListadoAlbaran(desde, hasta, True, "")
        ElseIf sender Is cmdVentasXFormasPago Then
            Ventas().CrearListadoVentasXFormasPago(desde, hasta, True, "")
        ElseIf sender Is cmdFPagoXDias Then
            Ventas().CrearListadoVentasXFormasPagoXDias(desde, hasta, True, "")
        ElseIf sender Is cmdVentasXSecciones Then
            Ventas().CrearListadoVentasXSecciones(desde, hasta, True, "")
        ElseIf sender Is cmdConsumoBonos Then
            Ventas().CrearListadoConsumoBonos(desde, hasta, True, "", -1, "", False)
        ElseIf sender Is cmdPendientesPago Then
            Ventas().CrearListadoPendientesPago("", desde, hasta)
        ElseIf sender Is cmdVentasXHoras Then
            Ventas().CrearListadoVentasXHoras(desde, hasta, True, "")
        ElseIf sender Is cmdProductosVendidos Then
            Ventas().CrearListadoProductosVendidos(desde, hasta, True, "", -1, "", -1)
        ElseIf sender Is cmdCajaTotalesDia Then
            Ventas().CrearListadoVentasTotalesxDia(desde, hasta, True, "")
        ElseIf sender Is cmdResumenContable Then
            Ventas().CrearInformeResumenContable(desde, hasta, "")
        ElseIf sender Is cmdResumenContableRD Then
            Ventas().CrearInformeResumenContableTotalizado_RD(desde, hasta, "")
        ElseIf sender Is cmdRepDominicana Then
            Ventas().crearInformeResumenVentasRepDominicana(desde, hasta)
        ElseIf sender Is cmdModFacturas Then
            Ventas().CrearListadoModificaciones(desde, hasta, "Facturas")
        ElseIf sender Is cmdVentasXPackServicios Then
            Ventas().CrearListadoVentasxPackSpa(desde, hasta, True, "", "")
        Else
            Ventas().CrearListadoVentasxServicios(desde, hasta, True, "", "")
        End If
    End Sub
End Class
