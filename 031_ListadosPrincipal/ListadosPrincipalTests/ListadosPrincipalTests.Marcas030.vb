Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ''' <summary>La tabla del informe de 030 que se acaba de mostrar que lleva ese nombre.</summary>
    Private Shared Function TablaMostrada(antes As Integer, nombre As String) As DataTable
        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        Return CType(ReportViewer.Mostrados.Last().DataSources.First(Function(d) d.Name = nombre).Value, DataTable)
    End Function

    ' Ventas por marcas (030): en su resumen de caja, lo cobrado con vales descuento en los dos días del periodo.
    <Fact>
    Public Sub Menu_VentasPorMarcasResumeLoCobradoConValesDescuentoEnElPeriodo()
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, pagoValeDescuento) VALUES (1, #03/13/2024#, 5)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, pagoValeDescuento) VALUES (2, #03/14/2024#, 2.5)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, pagoValeDescuento) VALUES (3, #03/20/2024#, 40)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXMarcas").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaMostrada(antes, "Informe_Cuadre_Caja")
        Assert.Equal("XREPORTVENTASXMARCAS", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"- 7.5 Cobros con vales descuento"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Signo") & " " & CDbl(r("Importe")).ToString(Globalization.CultureInfo.InvariantCulture) & " " & r("Concepto")))
    End Sub

    ' Consumo de bonos (030): por empleado, las líneas del periodo pagadas con los bonos que vendió.
    <Fact>
    Public Sub Menu_ConsumoDeBonosListaLasLineasPagadasConLosBonosDeCadaEmpleado()
        Ejecutar("INSERT INTO Tbempleados (codigo_Empleado, nombre_Empleado) VALUES (1, 'Ana')",
                 "INSERT INTO Tbempleados (codigo_Empleado, nombre_Empleado) VALUES (2, 'Luis')",
                 "INSERT INTO Tbvendedores_bonos (Bono_Venta_Bono, Cod_Empleado_Venta_Bono, Fecha_Venta_Bono, Precio_Venta_Bono) VALUES (100, 1, #03/01/2024#, 60)",
                 "INSERT INTO Tbvendedores_bonos (Bono_Venta_Bono, Cod_Empleado_Venta_Bono, Fecha_Venta_Bono, Precio_Venta_Bono) VALUES (200, 2, #03/02/2024#, 30)",
                 "INSERT INTO TbLineasVentas (Cod_BonoAcumulado, Fecha_Venta_Linea_Ventas, TiendaVenta, Nombre_Linea_Ventas, descripcion_Linea_Ventas, Codigo_Empleado_Venta_Linea_Ventas) VALUES (100, #03/13/2024#, '1', 'Corte', 'S', 3)",
                 "INSERT INTO TbLineasVentas (Cod_BonoAcumulado, Fecha_Venta_Linea_Ventas, TiendaVenta, Nombre_Linea_Ventas, descripcion_Linea_Ventas, Codigo_Empleado_Venta_Linea_Ventas) VALUES (200, #03/14/2024#, '9', 'Tinte', 'S', 4)",
                 "INSERT INTO TbLineasVentas (Cod_BonoAcumulado, Fecha_Venta_Linea_Ventas, TiendaVenta, Nombre_Linea_Ventas, descripcion_Linea_Ventas, Codigo_Empleado_Venta_Linea_Ventas) VALUES (100, #03/20/2024#, '1', 'Peinado', 'S', 3)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdConsumoBonos").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaMostrada(antes, "TbTmpConsumoBono")
        Assert.Equal("Listado_Consumo_Bonos", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"Ana Corte 3", "Luis Cajón - Tinte 4"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) r("Nombre_Venta_Compartida") & " " & r("Nombre_Articulo") & " " & CDbl(r("cantidad"))))
    End Sub
End Class
