' Lo que frmPrincipal no tiene (solo sus campos están en el repositorio): su diseño, su constructor, el que abre
' Inicio, y sus botones, que hacen lo que los de los demás menús de listados (BotonesListados).

Partial Public Class frmPrincipal
    ''' <summary>
    ''' Created once in the constructor and then used by every button click on this form.
    ''' </summary>
    Private _botones As BotonesListados

    ''' <summary>
    ''' Builds the layout first, then the two connections and the button handler, and only then the
    ''' shared settings, so later steps can use what earlier ones made.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String)
        InitializeComponent()
        _instance = Me
        _conexionPrincipal = New ConexionBD(conexion)
        _conexionAuxiliar = New ConexionBD(AbrirInformes())
        _botones = New BotonesListados(Me, frHijo, conexion, _conexionAuxiliar._conexion, disco, proc, tamaño, idioma)
        ProgramSupport.AppSettings.ScreenLayout = tamaño
        ProgramSupport.AppSettings.FormColors = New Colorear(conexion, disco, proc, "Listados")
        ' Called last, once ScreenLayout and FormColors are assigned, with no real event to pass
        ' along.
        RememberSize(Me, EventArgs.Empty)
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
        ' Assigns the form's field through ByRef, so its Handles clauses bind to this new button.
        ' Tag keeps the optional fourth value: a stock type such as "ENTRADAS", an agenda index
        ' "0" to "3", or Nothing for all other buttons.
        campo = New Button With {.Name = nombre, .Text = texto, .Tag = etiqueta, .Size = New Size(150, 45)}
        Return campo
    End Function

    ''' <summary>Un panel con su título y sus botones en columna, a la derecha del anterior.</summary>
    Private Sub Grupo(ByRef x As Integer, ByRef panel As Panel, nombre As String, ByRef titulo As Label, nombreTitulo As String, texto As String, ParamArray botones As Button())
        titulo = New Label With {.Name = nombreTitulo, .Text = texto, .Location = New Point(3, 3), .Size = New Size(150, 20)}
        ' Height grows with the button count. For example, the 16 buttons of "Generales" give 28 +
        ' 48 * 16 = 796 pixels.
        panel = New Panel With {.Name = nombre, .Location = New Point(x, 5), .Size = New Size(156, 28 + 48 * botones.Length)}
        panel.Controls.Add(titulo)
        For i = 0 To botones.Length - 1
            ' Buttons start below the 20-pixel title. Each 45-pixel button sits 48 pixels apart,
            ' leaving a 3-pixel gap: 25, 73, 121 and so on.
            botones(i).Location = New Point(3, 25 + 48 * i)
            panel.Controls.Add(botones(i))
        Next
        frHijo.Controls.Add(panel)
        ' Moves x past this 156-wide panel plus a 5-pixel margin. The first group sits at 5, the
        ' second at 166, the third at 327.
        x += panel.Width + 5
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub Boton_Click(sender As Object, e As EventArgs) Handles Bandera.Click, cmd_Ayuda.Click, cmdAsistenteIA.Click,
            cmdGenClientes.Click, cmdProductos.Click, cmdEmpleados.Click, cmdServicios.Click, cmdFormasPago.Click, cmdSecciones.Click,
            cmdProveedores.Click, cmdCumpleaños.Click, cmdPackServicios.Click, cmdObservacionesClientes.Click, cmdProductosXFechaAlta.Click,
            cmdEtiquetas.Click, cmdCarteles.Click, cmdcontrolhorario.Click, cmdClientesConDeposito.Click,
            cmdCajaDiariaGeneral.Click, cmdDiariaResumido.Click, cmdCajaDiariaFormatoTicket.Click, cmdCajaGeneralXEmpleados.Click,
            cmdCajaTotalesDia.Click, cmdReImpresion.Click, cmdReimpCierres.Click, cmdcajainicial.Click, cmdRetiradas.Click,
            cmdventaseliminadas.Click, cmdModFacturas.Click, cmdAbonos.Click, cmdAlbaranes.Click, cmdResumenContable.Click,
            cmdResumenContableRD.Click, cmdRepDominicana.Click,
            cmdProductosVendidos.Click, cmdVentasXHoras.Click, cmdPendientesPago.Click, cmdHistoricoXEmpleados.Click, cmdHistXClientes.Click,
            cmdVentasXImpuestos.Click, cmdVentasXSecciones.Click, cmdVentasXFormasPago.Click, cmdVentasXPackServicios.Click,
            cmdVentasXProductos.Click, cmdVentasXServicios.Click, cmdVentasUnProducto.Click, cmdVentasUnServicio.Click,
            cmdVentasXEditoriales.Click, cmdVentasXMarcas.Click, cmdVentasXTemporadas.Click, cmdFPagoXDias.Click, cmdStockXDia.Click,
            cmdValesDescuento.Click, cmdTarjetasRegalo.Click, cmdConsumoBonos.Click,
            cmdEntradaStock.Click, cmdVentas.Click, cmdDevoluciones.Click, cmdRegularizaciones.Click, cmdInventarios.Click,
            cmdDevProveedor.Click, cmdTraspasos.Click, cmdDevConsumo.Click, cmdBajasConsumo.Click, cmdBajoMinimo.Click,
            cmdProductosNoVendidos.Click, cmdProductosBajaRotacion.Click, cmdReImpresionPed.Click,
            cmdEstadisticasGastos.Click, cmdDescuentosRealizados.Click, cmdClientesPerdidos.Click, cmdOcupacionXHoras.Click,
            cmdVisitasXSeccion.Click, cmdRankingVisitas.Click, cmdRankingXFacturacion.Click, cmdBeneficios.Click, cmdBeneficiosXMarca.Click,
            cmdBeneficiosAutor.Click, cmdBeneficiosXSeccion.Click, cmdBeneficiosXServicios.Click, cmdEnviosATalleres.Click,
            cmdCitasDia.Click, cmdCitasPendientes.Click, cmdCitasAnuladas.Click, cmdCitasAusentes.Click, cmdBonosActivos.Click, cmdBonosCaducados.Click
        ' Every control in the Handles list, including Bandera and cmd_Ayuda, passes itself to the
        ' shared BotonesListados, which acts on the pressed control.
        _botones.Pulsar(CType(sender, Control))
    End Sub

    ''' <summary>El título del grupo de estadísticas no hace nada al pulsarlo (como los títulos de las demás pantallas).</summary>
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click
    End Sub
End Class
