Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

''' <summary>Los listados de caja y de ventas de 030 desde el menú de listados (Inicio Listados), sobre dos días de ventas
''' (14 y 15 de marzo) y una de abril fuera del periodo.</summary>
Public Class ListadosCajaYVentasTests
    Inherits PruebaConBaseDatos

    Public Sub New()
        ' El menú abre Informes.accdb junto al programa (aquí, el anfitrión de pruebas): cada prueba empieza sin él.
        File.Delete(Path.Combine(Application.StartupPath, "Informes.accdb"))
        Ejecutar("INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')", "INSERT INTO formapago (codigo, nombre) VALUES (2, 'Tarjeta')",
                 "INSERT INTO Empleados (Codigo, Nombre) VALUES (7, 'Ana')", "INSERT INTO CLIENTES (Codigo, Nombre, Apellidos) VALUES (1, 'Luis', 'Gil')")
    End Sub

    ''' <summary>Pulsa el botón del menú, elige el periodo en el diálogo de fechas y devuelve la tabla del informe mostrado.</summary>
    Private Function Listado(boton As String, desde As Date, hasta As Date, tabla As String) As DataTable
        Dim f = Inicio.Programa.AbrirParte("Listados", cn)
        f.Show()
        Dim antes = ReportViewer.Mostrados.Count
        Usar(Sub() Ctl(Of Button)(f, boton).PerformClick(),
             Sub(d)
                 Ctl(Of MonthCalendar)(d, "mcDesde").SetDate(desde)
                 Ctl(Of MonthCalendar)(d, "mcHasta").SetDate(hasta)
                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
             End Sub)
        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        Return CType(ReportViewer.Mostrados.Last().DataSources.First(Function(s) s.Name = tabla).Value, DataTable)
    End Function

    Private Shared Function Filas(t As DataTable, ParamArray columnas As String()) As String()
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", columnas.Select(Function(c) CStr(If(IsDBNull(r(c)), "", r(c)))))).ToArray()
    End Function

    ' Las ventas (una con tarjeta y de un cliente, otra pagada en parte con un vale), la caja inicial, una entrada, un gasto y
    ' una retirada de caja, y un abono: una línea por documento o movimiento, con su neto, y el total de caja.
    <Fact>
    Public Sub Menu_CajaDiariaResumidaListaLasVentasYMovimientosDelPeriodo()
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, empleado, total, impuesto, recargo) VALUES (1, #03/14/2024 10:15#, 0, 1, 7, 12.1, 2.1, 0)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, empleado, total, impuesto, recargo) VALUES (2, #03/14/2024 17:30#, 1, 2, 7, 30, 5.2, 0)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, empleado, total, impuesto, recargo, pagoValeDescuento) VALUES (3, #03/15/2024#, 0, 1, 7, 20, 3.5, 0, 5)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, empleado, total, impuesto, recargo) VALUES (4, #04/20/2024#, 0, 1, 7, 99, 17, 0)",
                 "INSERT INTO caja_inicial (fecha, empleado, importe) VALUES (#03/14/2024#, 7, 100)",
                 "INSERT INTO MOVIMIENTO_CAJA (FECHA_MOV_CAJA, IMPORTE, ENTRADA_CAJA, CONCEPTO, ID_CAJA) VALUES (#03/14/2024#, 50, True, 'Cambio', 1)",
                 "INSERT INTO gastos (fecha, empleado, motivo, importe) VALUES (#03/15/2024#, 7, 'Limpieza', 8)",
                 "INSERT INTO cabecera_abono (numero, fechaventa, num_factura, cliente, pago, empleado, total, impuestoincluido) VALUES (1, #03/15/2024#, 2, 1, 1, 7, 10, True)",
                 "INSERT INTO detalle_abono (num_abono, producto, precio, impuesto, impuesto_2, tipo_venta, unidades, nombreempleado) VALUES (1, 'Champu', -10, -1.7, 0, 'P', -1, 'Ana')")

        Dim t = Listado("cmdDiariaResumido", #3/14/2024#, #3/15/2024#, "informes")

        Dim lineas = t.Select("TipoDocumento <> 'Totales' AND Total IS NOT NULL")
        Assert.Equal({"Ticket 1 Efectivo 10 12.1", "Ticket 2 Luis Gil Tarjeta 24.8 30", "Ticket 3 Efectivo 16.5 20",
                      "(Entrada de caja) 1 Entrada: Cambio Efectivo 50 50", "Devolución ticket 2/1 Luis Gil Devolución: Champu Efectivo -8.3 -10",
                      "(Salida de caja) 0 Limpieza -8 -8", "(Vale) 3 Vale descuento Vale -5 -5"},
                     lineas.Select(Function(r) String.Join(" ", {r("TipoDocumento"), r("Documento"), r("Nombre"), r("Concepto"), r("FormaPago"), r("Neto"), r("Total")}.
                                                           Where(Function(v) Not IsDBNull(v) AndAlso CStr(v) <> "").Select(Function(v) If(TypeOf v Is Double, Math.Round(CDbl(v), 2).ToString(Globalization.CultureInfo.InvariantCulture), CStr(v))))))
        Dim totales = t.Select("TipoDocumento = 'Totales'").ToDictionary(Function(r) CStr(r("Concepto")), Function(r) CDbl(r("Numerico1")))
        Assert.Equal(89.1, totales("Total caja"), 4)
        Assert.Equal(50.0, totales("Entradas de caja"))
        ' Los títulos del listado, traducidos por Principal.traducirTexto (que apunta en traducciones los que no tiene).
        Assert.Equal("Fecha", t.Rows(0)("Texto1"))
        Assert.Equal(1, CInt(Leer("SELECT count(*) FROM traducciones WHERE caption = 'Caja diaria'")))
    End Sub

    ' Una devolución con dos impuestos (de -1.7 y -0.5 sobre -10): su neto quita los dos del total.
    <Fact>
    Public Sub Menu_CajaDiariaResumidaQuitaLosDosImpuestosDelNetoDeUnaDevolucion()
        Ejecutar("INSERT INTO cabecera_abono (numero, fechaventa, num_factura, cliente, pago, empleado, total, impuestoincluido) VALUES (1, #03/15/2024#, 2, 1, 1, 7, 10, True)",
                 "INSERT INTO detalle_abono (num_abono, producto, precio, impuesto, impuesto_2, tipo_venta, unidades, nombreempleado) VALUES (1, 'Champu', -10, -1.7, -0.5, 'P', -1, 'Ana')")

        Dim devolucion = Listado("cmdDiariaResumido", #3/15/2024#, #3/15/2024#, "informes").Select("Concepto = 'Devolución: Champu'").Single()

        Assert.Equal({-7.8, -2.2}, {Math.Round(CDbl(devolucion("Neto")), 2), Math.Round(CDbl(devolucion("Impuestos")), 2)})
    End Sub

    ' Un periodo sin ventas: el listado no tiene líneas y sus totales son 0.
    <Fact>
    Public Sub Menu_CajaDiariaResumidaDeUnPeriodoSinVentasNoTieneLineas()
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, empleado, total, impuesto, recargo) VALUES (1, #03/14/2024#, 0, 1, 7, 12.1, 2.1, 0)")

        Dim t = Listado("cmdDiariaResumido", #5/20/2024#, #5/21/2024#, "informes")

        Assert.Empty(t.Select("TipoDocumento <> 'Totales'"))
        Assert.All(t.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(0.0, CDbl(r("Numerico1"))))
    End Sub

    ' Un día: las ventas al contado de ese día sin impuesto, sin las del otro; sin ventas de vales ese día, los pagos con
    ' vales son 0.
    <Fact>
    Public Sub Menu_TotalesPorDiaDeUnDiaSumaSusVentasAlContado()
        Ejecutar("INSERT INTO facturac (codigo, fecha, tipoventa, Facturav, FacturaNv, VTotal, CobroVales) VALUES (1, #03/14/2024#, 1, 'S', 0, 242, 0)",
                 "INSERT INTO facturac (codigo, fecha, tipoventa, Facturav, FacturaNv, VTotal, CobroVales) VALUES (2, #03/15/2024#, 1, 'S', 0, 121, 0)")

        Dim t = Listado("cmdCajaTotalesDia", #3/14/2024#, #3/14/2024#, "Auxiliar")

        Assert.Equal({"Ventas contado 200"}, Filas(t, "Concepto", "Importe"))
        Assert.Equal(200.0, CDbl(CType(ReportViewer.Mostrados.Last().DataSources.First(Function(s) s.Name = "ListadosTotales").Value, DataTable).Rows(0)("Total")))
    End Sub

    ' Con la empresa dada de alta, el listado de formas de pago por días lleva su nombre.
    <Fact>
    Public Sub Menu_FormasDePagoPorDiasLlevaElNombreDeLaEmpresa()
        Ejecutar("ALTER TABLE Empresa ADD COLUMN Emp_Nombre TEXT", "ALTER TABLE Empresa ADD COLUMN Emp_Dir TEXT", "ALTER TABLE Empresa ADD COLUMN Emp_CIF TEXT",
                 "ALTER TABLE Empresa ADD COLUMN Emp_ImpInc BOOLEAN", "INSERT INTO Empresa (Emp_Nombre, Emp_Dir, Emp_CIF, Emp_ImpInc) VALUES ('Peluqueria Ana', 'Mayor 1', 'B12345678', True)",
                 "INSERT INTO cobrostarjetasregalo (Fecha, importe) VALUES (#03/14/2024#, 20)")

        Dim t = Listado("cmdFPagoXDias", #3/14/2024#, #3/14/2024#, "ConsultaVentasFormasPago")

        Assert.Contains("Peluqueria Ana", Filas(t, "Empresa"))
    End Sub

    ' Los cobros de las cajas del periodo, uno por forma de pago, con las iniciales de quien cobró, y el total.
    <Fact>
    Public Sub Menu_VentasPorFormasDePagoListaLosCobrosDeLasCajasDelPeriodo()
        Ejecutar("INSERT INTO Cajas (CAJ_Codigo, CAJ_FechaVen, CAJ_Tienda) VALUES (1, #03/14/2024#, '')",
                 "INSERT INTO Cajas (CAJ_Codigo, CAJ_FechaVen, CAJ_Tienda) VALUES (2, #03/15/2024#, '')",
                 "INSERT INTO Cajas (CAJ_Codigo, CAJ_FechaVen, CAJ_Tienda) VALUES (3, #04/20/2024#, '')")
        For Each v In {(1, 12.1, 1), (2, 30, 2), (3, 99, 1)}
            Ejecutar($"INSERT INTO pedidosventa (PAV_Numero, PAV_CabeceraPedido, CAV_Numero) VALUES ({v.Item1}, 'Venta {v.Item1}', {v.Item1})",
                     $"INSERT INTO PagosVenta (PAV_id, FPV_NumPedido, FPV_Forma, FPV_Sec, FPV_Cobrado, FPV_Tarjeta) VALUES ({v.Item1}, {v.Item1}, {v.Item3}, 0, {v.Item2.ToString(Globalization.CultureInfo.InvariantCulture)}, 'Ana Ruiz')",
                     $"INSERT INTO DetCajas (DEC_Caja, DEC_Tipo, DEC_PagoVenta, DEC_Usuario, DEC_Concepto, DEC_Importe) VALUES ({v.Item1}, 0, {v.Item1}, 'Ana Ruiz', 'Venta', {v.Item2.ToString(Globalization.CultureInfo.InvariantCulture)})")
        Next

        Dim t = Listado("cmdVentasXFormasPago", #3/14/2024#, #3/15/2024#, "TablaAuxiliarInformes")

        Assert.Equal({"1 1 Venta 1 Ana R. 1 12.1", "2 2 Venta 2 Ana R. 2 30"}, Filas(t.Select("TipoLinea IS NULL").CopyToDataTable(), "Registro_", "Documento", "Concepto", "Iniciales", "Texto", "Cantidad"))
    End Sub

    ' El histórico de un cliente: sus facturas del periodo, con su forma de pago y sus totales, no las de otro cliente ni las
    ' de fuera del periodo.
    <Fact>
    Public Sub HistoricoXClientes_ListaLasFacturasDelClienteEnElPeriodo()
        Ejecutar("INSERT INTO formasPago (Codigo, descripcion) VALUES (1, 'F')", "INSERT INTO ARTICULOS (IDARTICULO, Tipo_Produ) VALUES (5, 1)")
        For Each f In {(10, 1, "#03/14/2024#", 12.1), (11, 2, "#03/14/2024#", 50), (12, 1, "#04/20/2024#", 99)}
            Ejecutar($"INSERT INTO FACTURAS (Numero, Cliente, Tienda, Fecha, Tipo_Factura, FormaPago, Iva, Rec_Eq) VALUES ({f.Item1}, {f.Item2}, 'T1', {f.Item3}, 'Factura', 1, 2.1, 0)",
                     $"INSERT INTO lineasfactura (Factura, codigo, Concepto, Cantidad, Subtotal, Empleado) VALUES ({f.Item1}, 5, 'Corte', 1, {f.Item4.ToString(Globalization.CultureInfo.InvariantCulture)}, 'Ana')")
        Next
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()
        Dim antes = ReportViewer.Mostrados.Count

        Dim listado As New Listados_Caja_Ventas.Listados_Ventas(cn, inf, Drawing.Point.Empty, New Drawing.Size(300, 200), Nothing, Nothing, "Español", "", False)
        listado.CrearListadoHistoricoXClientes(#3/14/2024#, #3/15/2024#, True, "", 1, "", "")

        inf.Close()
        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        Dim t = CType(ReportViewer.Mostrados.Last().DataSources.First(Function(d) d.Name = "ListadoHistoricoClientes").Value, DataTable)
        Assert.Equal({"10 Luis Gil Corte Efectivo 12.1"}, Filas(t.Select("cuenta <> 'Totales'").CopyToDataTable(), "idF", "nombre", "concepto", "formapago", "totalmasimpuesto"))
        Assert.Equal(12.1, CDbl(t.Select("cuenta = 'Totales' AND concepto = 'Efectivo'")(0)("totalmasimpuesto")), 4)
    End Sub

    ' Un cliente con una deuda de 40 y una factura de dos líneas: su deuda sale una vez, no una por línea.
    <Fact>
    Public Sub HistoricoXClientes_CuentaLaDeudaDelClienteUnaVez()
        Ejecutar("INSERT INTO formasPago (Codigo, descripcion) VALUES (1, 'F')", "INSERT INTO ARTICULOS (IDARTICULO, Tipo_Produ) VALUES (5, 1)",
                 "INSERT INTO FACTURAS (Numero, Cliente, Tienda, Fecha, Tipo_Factura, FormaPago, Iva, Rec_Eq) VALUES (1, 1, 'T1', #03/14/2024#, 'Factura', 1, 0, 0)",
                 "INSERT INTO lineasfactura (Factura, codigo, Concepto, Cantidad, Subtotal, Empleado) VALUES (1, 5, 'Corte', 1, 20, 'Ana')",
                 "INSERT INTO lineasfactura (Factura, codigo, Concepto, Cantidad, Subtotal, Empleado) VALUES (1, 5, 'Tinte', 1, 30, 'Ana')",
                 "INSERT INTO cabecera_pago (num_factura, importe) VALUES (1, 40)")
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()

        Dim listado As New Listados_Caja_Ventas.Listados_Ventas(cn, inf, Drawing.Point.Empty, New Drawing.Size(300, 200), Nothing, Nothing, "Español", "", False)
        listado.CrearListadoHistoricoXClientes(#3/14/2024#, #3/15/2024#, False, "", 1, "", "")

        inf.Close()
        Dim t = CType(ReportViewer.Mostrados.Last().DataSources.First(Function(d) d.Name = "ListadoHistoricoClientes").Value, DataTable)
        Assert.Equal({"1 Deuda -40"}, Filas(t.Select("cuenta = 'Deudas'").CopyToDataTable(), "idF", "concepto", "totalmasimpuesto"))
        Assert.Equal(-40, CDbl(t.Select("cuenta = 'Totales' AND concepto = 'Deuda'")(0)("totalmasimpuesto")), 4)
    End Sub

    ' Un día con un ticket al contado que tuvo un giro de 10 y se pagó 5 con vale regalo: su fila de efectivo lleva lo que
    ' queda, 85, y el efectivo (de caja y del resumen) del día es 100.
    <Fact>
    Public Sub VentasXFormasPagoXDias_DeUnDiaRestaDelEfectivoElGiroYElVale()
        Ejecutar("INSERT INTO tickets (fechahora, idTienda, tipodoc, formaspago, total, totalefec, unidades, base, Devolucion, ValesDescuento, ValesGift, Anulada, Pendiente_Cobro, liquidada) VALUES (#03/14/2024#, 'T1', 1, 'Efectivo', 100, 100, 1, 80, 10, 0, 5, 0, 0, 0)")
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()

        Dim listado As New Listados_Caja_Ventas.Listados_Ventas(cn, inf, Drawing.Point.Empty, New Drawing.Size(300, 200), Nothing, Nothing, "Español", "", False)
        listado.CrearListadoVentasXFormasPagoXDias(#3/14/2024#, #3/14/2024#, False, "")

        Dim t As New DataTable
        Call New OleDb.OleDbDataAdapter("SELECT formaspago, total FROM ConsultaVentasFormasPago WHERE formaspago IN ('Efectivo', 'Efectivo Caja')", inf).Fill(t)
        inf.Close()
        Assert.Equal({"Efectivo 85", "Efectivo Caja 100", "Efectivo 100"}, Filas(t, "formaspago", "total").Distinct())
    End Sub
End Class
