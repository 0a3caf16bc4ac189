' Tests for the sales listings. Each test seeds the Access tables with Ejecutar, opens the main
' menu and clicks a listing button inside Usar with a date range. It then reads a data table of
' the report that was shown and compares chosen columns joined into strings. The report count is
' taken before the click under test, so earlier reports are left out. The employee test instead
' calls a non-public method of Listados_Ventas by reflection and reads the Auxiliar table of
' Informes.accdb directly.
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ' Ventas por temporadas (030): cada movimiento del periodo con su propia venta y su artículo, una vez por pasada (proceso, día, completo),
    ' y no las filas de un listado anterior (abril).
    <Fact>
    Public Sub Menu_VentasPorTemporadasUneCadaMovimientoConSuVentaYSuArticulo()
        ' Items 1 and 2 are in March and item 3 is in April. The Ventas and ARTICULOS rows use the
        ' same item number, so Camisa goes with C1 and Falda with C2, and Gorro/C3 must not reach
        ' the March report.
        Ejecutar("INSERT INTO movimientosTpv (Fecha, tipo, item, id_articulo, id_proveedor, Kilos) VALUES (#03/05/2024#, 13, 1, 'A1', 'P1', 0)",
                 "INSERT INTO movimientosTpv (Fecha, tipo, item, id_articulo, id_proveedor, Kilos) VALUES (#03/06/2024#, 13, 2, 'A2', 'P1', 0)",
                 "INSERT INTO Ventas (item, precio, Kilos, cantidad, iva, recargo, descripcion, fecha, id_concepto) VALUES (1, 50, 0, 1, 0, 0, 'Camisa', #03/05/2024#, '13')",
                 "INSERT INTO Ventas (item, precio, Kilos, cantidad, iva, recargo, descripcion, fecha, id_concepto) VALUES (2, 30, 0, 1, 0, 0, 'Falda', #03/06/2024#, '13')",
                 "INSERT INTO ARTICULOS (IDARTICULO, Cod_Temporada, Cod_Coleccion) VALUES (1, 2, 'C1')",
                 "INSERT INTO ARTICULOS (IDARTICULO, Cod_Temporada, Cod_Coleccion) VALUES (2, 2, 'C2')",
                 "INSERT INTO movimientosTpv (Fecha, tipo, item, id_articulo, id_proveedor, Kilos) VALUES (#04/20/2024#, 13, 3, 'A3', 'P1', 0)",
                 "INSERT INTO Ventas (item, precio, Kilos, cantidad, iva, recargo, descripcion, fecha, id_concepto) VALUES (3, 20, 0, 1, 0, 0, 'Gorro', #04/20/2024#, '13')",
                 "INSERT INTO ARTICULOS (IDARTICULO, Cod_Temporada, Cod_Coleccion) VALUES (3, 2, 'C3')")
        Dim f = Menu()
        ' A first run over April fills the listing with the Gorro rows. The March run must not
        ' keep them.
        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXTemporadas").PerformClick(), Fechas(#4/13/2024#, #4/30/2024#))
        ' Counted after the April run, so TablaDelInforme reads only the March report.
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXTemporadas").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        ' Each March sale appears once per pass: twice under VENTAS DEV. and once under COMPLETO
        ' DEV., in that order. No C3 row means the April rows are gone.
        Assert.Equal({"VENTAS DEV. Camisa C1", "VENTAS DEV. Falda C2", "VENTAS DEV. Camisa C1", "VENTAS DEV. Falda C2", "COMPLETO DEV. Camisa C1", "COMPLETO DEV. Falda C2"},
                     TablaDelInforme(antes, "listadosVentas").Rows.Cast(Of DataRow).Select(Function(r) r("grupo") & " " & r("descripcion") & " " & r("coleccion")))
    End Sub

    ' Ventas por servicios (030): las ventas del periodo quedan en el informe junto a las de tarifa.
    <Fact>
    Public Sub Menu_VentasPorServiciosDejaLasVentasYLasTarifas()
        ' One sale line and one tariff row on the same day and store must both end up in the
        ' 'informes' table.
        Ejecutar("INSERT INTO VENTA_VISTA_VENTAS_ABONO (fecha, TIENDA, NUMFACTURA, EJERCICIO, Factura, SUPLIDOS, ESTADO, CANTIDAD, DESCRIPCION, VENDEDOR, CAJA, TIPOLINEA, FORMAPAGO, BASE, IVA, TOTAL) VALUES (#03/13/2024#, 'T1', 1, 2024, 1, 0, 1, 2, 'Corte', 'Ana', 'C1', 1, 'EF', 10, 2, 12)",
                 "INSERT INTO VENTA_BASE_TARIFA (fecha, TIENDA, TARIFA, UNIDADES, IMPORTE) VALUES (#03/13/2024#, 'T1', 'General', 2, 12)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXServicios").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "informes")
        ' Rows with a VENDEDOR come from the sales view: Ana with quantity 2.
        Assert.Equal({"Ana 2"}, t.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("VENDEDOR"))).Select(Function(r) r("VENDEDOR") & " " & r("CANTIDAD")))
        ' Rows with C filled come from the tariff table, with units 2 in B and amount 12 in C. The
        ' two sources share one table and are told apart by which columns are null.
        Assert.Equal({"2 12"}, t.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("C"))).Select(Function(r) r("B") & " " & r("C")))
    End Sub

    ' Ventas por empleado totalizado (030): un empleado sin líneas de comisión general lista su venta y la comisión a cero.
    <Fact>
    Public Sub VentasEmpleadoTotalizado_SinLineasDeComisionListaLaComisionACero()
        ' Employee 7 has one line with selPagoComisionGeneral 0, so no general-commission lines
        ' feed the commission.
        Ejecutar("INSERT INTO LDV (FechaVenta, CodEmpleado, Nombre_Producto, CodTipoIVA, prodImpuestoIncluido, Subtotal, importe_ImpIncluido, importe_Iva, importe_Recargo, importe_Descuento, ImporteDescuento, precio_compra, PorcentajeRepercutir, selPagoComisionGeneral) VALUES (#03/05/2024#, 7, 'Champu', 3, False, 100, 0, 21, 0, 0, 0, 40, 5, 0)")
        Menu()
        ' The listing writes to Informes.accdb next to the executable, opened with the ACE OLE DB
        ' provider. The result is read back through this same connection.
        Using inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IO.Path.Combine(Application.StartupPath, "Informes.accdb"))
            inf.Open()
            Dim v As New Listados_Caja_Ventas.Listados_Ventas(cn, inf, Drawing.Point.Empty, Drawing.Size.Empty, Nothing, Nothing, "", "", False)

            ' The method is a non-public instance method, so it is reached by reflection. The
            ' arguments are the March range, a flag, an empty string, employee code 7 as a Long,
            ' and the name.
            GetType(Listados_Caja_Ventas.Listados_Ventas).GetMethod("CrearListadoVentasxEmpleadoIndividualTotalizado", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(v, {#3/1/2024#, #3/31/2024#, False, "", 7L, "Ana"})

            Dim t As New DataTable
            ' DE_titulo holds the employee name; DE_p1 is the line label and DE_suma2 its amount.
            Call New OleDb.OleDbDataAdapter("SELECT DE_p1, DE_suma2 FROM Auxiliar WHERE DE_titulo = 'Ana'", inf).Fill(t)
            ' Contains, not Equal, because Auxiliar holds other lines for Ana. The commission line
            ' only has to be there with 0.
            Assert.Contains("-Comisión Empleado Total 0", t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("DE_p1")) & " " & CDbl(r("DE_suma2"))))
        End Using
    End Sub
End Class
