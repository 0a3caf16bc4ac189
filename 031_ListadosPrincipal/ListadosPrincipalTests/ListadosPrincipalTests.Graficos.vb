Imports Microsoft.Reporting.WinForms
Imports Listados_Principal

Partial Public Class ListadosPrincipalTests

    ' Descuentos por meses (031) comparados con el año anterior: el descuento de marzo de 2023 va a la serie de 2023 junto al de 2024.
    <Fact>
    Public Sub GraficoDescuentosXMeses_ComparadoLeeElMismoMesDelAñoAnteriorConSuAño()
        OpcionesDeEstadisticas()
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, descuento) VALUES (1, #03/05/2024#, 4)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, descuento) VALUES (2, #03/07/2023#, 3)")
        Dim f = frmVentasEstadisticas.Instance(cn, "D1", "P1", "Castellano")
        f.Show()
        Dim antes = ReportViewer.Mostrados.Count

        Call New GraficosDescuentos(Drawing.Point.Empty, Drawing.Size.Empty, "Castellano", False).MostrarReportDescuentosXMeses("Descuentos", #3/1/2024#, #3/31/2024#, False, "", "BARRAS", True)
        f.Close() ' Instance da el menú hasta que se cierra; el Dispose de la prueba no lo cierra.

        Dim t = Informe(antes)
        Assert.Equal("Listados_Principal.GraficoXNombreBarrasSeries.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"2023 3", "2024 4"}, t.Rows.Cast(Of DataRow).Where(Function(r) CDbl(r("Numerico2")) <> 0).Select(Function(r) r("Texto5") & " " & CDbl(r("Numerico2"))).OrderBy(Function(x) x))
    End Sub
End Class
