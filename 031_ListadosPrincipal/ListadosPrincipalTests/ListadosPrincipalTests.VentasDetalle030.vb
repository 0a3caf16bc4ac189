Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ' Ventas totales por día (030): las líneas de las facturas del periodo quedan en el informe.
    <Fact>
    Public Sub Menu_VentasTotalesPorDiaListaLasLineasDeLasFacturasDelPeriodo()
        Ejecutar("INSERT INTO factura (codigo, serie, numfactura, fecha) VALUES (1, 'A', 10, #03/13/2024#)",
                 "INSERT INTO hCompra (Codigo, factura) VALUES (5, 1)",
                 "INSERT INTO lCompra (CodHistorico, codarticulo, descripcion, total) VALUES (5, 10, 'Champu', 12.5)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdCajaTotalesDia").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "Auxiliar")
        Assert.Equal({"Champu 12.5"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Concepto") & " " & CDbl(r("Importe")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub
End Class
