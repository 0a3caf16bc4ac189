' Tests for the detail and payment listings. Each test seeds tables, clicks a menu button through
' Usar with a range from the 13th to the 14th, and reads one report data table by name. It then
' compares chosen columns joined into strings. Amounts are formatted with the invariant culture,
' so decimals print with a dot whatever the machine's locale.
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ' Pendientes de pago (030): cada cobro pendiente del periodo con lo que falta por pagar y el nombre de su forma de pago.
    <Fact>
    Public Sub Menu_PendientesDePagoListaLoQueFaltaConSuFormaDePago()
        ' Payment number 3 ties the pending charge of 100 to the 40 paid on the 14th. formaPago
        ' '1' is text, yet the report shows the name of formapago code 1.
        Ejecutar("INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')",
                 "INSERT INTO cobropendiente (codTienda, codFactura, codPais, fechaPrimerPago, codNumpago, importe, formaPago) VALUES ('T1', 'F1', 'ES', #03/13/2024#, 3, 100, '1')",
                 "INSERT INTO detalle_pago (fecha, importe, num_pago) VALUES (#03/14/2024#, 40, 3)")
        Dim f = Menu()
        ' Reports shown before this count are skipped when the table is read.
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdPendientesPago").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "informeventa")
        ' Expected 60 = 100 − 40. The amount still owed is read from IvasinDto and the invoice
        ' code F1 from codCliente.
        Assert.Equal({"F1 60 Efectivo"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) r("codCliente") & " " & CDbl(r("IvasinDto")).ToString(Globalization.CultureInfo.InvariantCulture) & " " & r("desFormaPago")))
    End Sub

    ' Ventas totales por día (030): las líneas de las facturas del periodo quedan en el informe.
    <Fact>
    Public Sub Menu_VentasTotalesPorDiaListaLasLineasDeLasFacturasDelPeriodo()
        ' Invoice 1 links to purchase history 5, which holds Champu at 12.5. The chain factura,
        ' hCompra, lCompra is what puts the line in the report.
        Ejecutar("INSERT INTO factura (codigo, serie, numfactura, fecha) VALUES (1, 'A', 10, #03/13/2024#)",
                 "INSERT INTO hCompra (Codigo, factura) VALUES (5, 1)",
                 "INSERT INTO lCompra (CodHistorico, codarticulo, descripcion, total) VALUES (5, 10, 'Champu', 12.5)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdCajaTotalesDia").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "Auxiliar")
        Assert.Equal({"Champu 12.5"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Concepto") & " " & CDbl(r("Importe")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ' Ventas por formas de pago (030): una rectificativa pagada con tarjetas (forma 3) lista cada línea de tarjeta con su importe.
    <Fact>
    Public Sub Menu_VentasPorFormasDePagoRectificativaConTarjetasListaCadaLineaConSuImporte()
        ' Caja 1 falls on the 13th. Its detail row points through DEC_PagoVenta 7 to payment
        ' PAV_id 7 of order 50, paid with form 3. The two card rows under series 50 split the 30
        ' into 10 and 20.
        Ejecutar("INSERT INTO Cajas (CAJ_Codigo, CAJ_FechaVen, CAJ_Tienda) VALUES (1, #03/13/2024#, 'T1')",
                 "INSERT INTO DetCajas (DEC_Caja, DEC_Numero, DEC_Tipo, DEC_PagoVenta, DEC_FechaHora, DEC_Usuario, DEC_Importe) VALUES (1, 1, 0, 7, #03/13/2024 10:00#, 'Ana', 30)",
                 "INSERT INTO FasesRectificativas (PAR_Numero, PAR_Concepto, CAR_Numero) VALUES (50, 'Rectificativa', 9)",
                 "INSERT INTO PagosRectificativa (PAV_id, FPV_NumPedido, FPV_Forma, FPV_Sec, FPV_Cobrado, FPV_Tarjeta) VALUES (7, 50, 3, 0, 30, 'Ana')",
                 "INSERT INTO PagosTarjetasClientes (SEC_Serie, SEC_Texto, SEC_Salida) VALUES (50, 'Visa', 10)",
                 "INSERT INTO PagosTarjetasClientes (SEC_Serie, SEC_Texto, SEC_Salida) VALUES (50, 'Master', 20)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXFormasPago").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "TablaAuxiliarInformes")
        ' Only rows for document 50 are checked. The card lines are expected in insertion order:
        ' Visa 10, then Master 20.
        Assert.Equal({"Visa 10", "Master 20"},
                     t.Rows.Cast(Of DataRow).Where(Function(r) r("Documento").ToString() = "50").
                         Select(Function(r) r("Texto") & " " & CDbl(r("Cantidad")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub
End Class
