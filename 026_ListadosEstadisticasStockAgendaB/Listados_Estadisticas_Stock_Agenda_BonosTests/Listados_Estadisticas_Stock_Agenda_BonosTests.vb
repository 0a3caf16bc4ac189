' Checks the listings of Listados_Estadisticas against a database filled per test through Ejecutar
' from PruebaConBaseDatos. Each test inserts rows, asks for one listing over March 2024 and reads
' the DataSet1 table of the last report in ReportViewer.Mostrados. Comparing Mostrados.Count
' before and after tells whether any report was shown. The SQL date literals put the month first,
' so #03/05/2024# is 5 March and #04/20/2024# falls outside the range.
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports Utilidades
Imports Listados_Estadisticas_Stock_Agenda_Bonos

Public Class Listados_Estadisticas_Stock_Agenda_BonosTests
    Inherits PruebaConBaseDatos

    Private Function Estadisticas() As Listados_Estadisticas
        Return New Listados_Estadisticas(cn, cn, New Point(0, 0), New Size(200, 100), New Colorear(cn, "D1", "P1", "Listados"), New Redimensionar(cn, "D1", "P1"), "ESPAÑOL", "", False)
    End Function

    Private Function Informe() As DataTable
        ' Last throws if Mostrados is empty, and First throws if the report has no source named
        ' DataSet1, so call this only after the count check has passed.
        Return CType(ReportViewer.Mostrados.Last().DataSources.First(Function(d) d.Name = "DataSet1").Value, DataTable)
    End Function

    <Fact>
    Public Sub ListadoGastos_DaAlInformeLosGastosDelPeriodo()
        Ejecutar("insert into opciones (nombre, direccion, cif) values ('Peluqueria Sol', 'Calle 1', 'B123')",
                 "insert into empleados (codigo, nombre, apellidos) values (7, 'Ana', 'Perez')",
                 "insert into gastos (fecha, empleado, motivo, importe) values (#03/05/2024#, 7, 'Luz', 40.5)",
                 "insert into gastos (fecha, empleado, motivo, importe) values (#04/20/2024#, 7, 'Agua', 12)")
        Dim antes = ReportViewer.Mostrados.Count

        Estadisticas().CrearListadoGastos(#3/1/2024#, #3/31/2024#, "")

        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        Assert.Equal("Listados_Estadisticas_Stock_Agenda_Bonos.Gastos.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Dim t = Informe()
        ' Only the 5 March expense lies between 1 and 31 March, giving one row. 'Ana P' is the
        ' name followed by the first letter of the surname. Texto34 expects the cif, ' - ', a
        ' further space and then the address.
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("Luz", t.Rows(0)("Texto1"))
        Assert.Equal("Ana P", t.Rows(0)("Texto23"))
        Assert.Equal(40.5, CDbl(t.Rows(0)("Numerico2")))
        Assert.Equal("Peluqueria Sol", t.Rows(0)("Texto35"))
        Assert.Equal("B123 -  Calle 1", t.Rows(0)("Texto34"))
    End Sub

    <Fact>
    Public Sub ListadoSinDatos_MuestraElAvisoYNingunInforme()
        Ejecutar("insert into empleados (codigo, nombre, apellidos) values (7, 'Ana', 'Perez')",
                 "insert into gastos (fecha, empleado, motivo, importe) values (#04/20/2024#, 7, 'Agua', 12)")
        Dim antes = ReportViewer.Mostrados.Count

        Estadisticas().CrearListadoGastos(#3/1/2024#, #3/31/2024#, "")

        ' The only expense is in April, so March has no rows: the count must stay the same and a
        ' frmNoHayDatos form must be open.
        Assert.Equal(antes, ReportViewer.Mostrados.Count)
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmNoHayDatos)
    End Sub

    <Fact>
    Public Sub ListadoAutores_RestaLasDevolucionesPorSuNumeroDeAbono()
        Ejecutar("insert into autor (codigo, nombre, apellidos) values (3, 'Rosa', 'Diaz')",
                 "insert into productos (codigo, nombre, codigocliente, coste, autor, eslibro) values (10, 'Novela', 'L10', 5, 3, true)",
                 "insert into cabecera_abono (numero, fechaventa, num_factura) values (1, #03/05/2024#, 40)",
                 "insert into detalle_abono (num_abono, num_factura, codigo, precio, unidades) values (1, 40, 10, 20, 1)")
        Dim antes = ReportViewer.Mostrados.Count

        Estadisticas().CrearListadoBeneficiosAutores(#3/1/2024#, #3/31/2024#, -1, "")

        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        Dim t = Informe()
        Assert.Equal(1, t.Rows.Count)
        ' One credit-note line of 1 unit at 20 is expected back negated, as -1 unit and -20.
        Assert.Equal(-1.0, CDbl(t.Rows(0)("Numerico2")))
        Assert.Equal(-20.0, CDbl(t.Rows(0)("Numerico4")))
    End Sub

    ' Ventas de dos días, una devolución el primero y un vale de descuento el segundo: cada uno se resta sólo del total
    ' de su día.
    <Fact>
    Public Sub OcupacionXHoras_RestaLasDevolucionesYLosValesSoloDeSuDia()
        Ejecutar("insert into cabecera_factura (numero, fechaventa, hora, total) values (1, #03/05/2024#, #03/05/2024 10:00:00#, 50)",
                 "insert into cabecera_factura (numero, fechaventa, hora, total, pagoValeDescuento) values (2, #03/06/2024#, #03/06/2024 11:00:00#, 30, 5)",
                 "insert into cabecera_abono (numero, fechaventa, hora, total, pago, caracteristicaventa, FacturaPeruChile) values (1, #03/05/2024#, #03/05/2024 12:00:00#, 20, 0, 'DV', false)")

        Estadisticas().CrearListadoOcupacionXHoras(#3/1/2024#, #3/31/2024#, False, "")

        ' On 5 March, 50 minus the 20 returned gives 30. On 6 March, 30 minus the 5 voucher gives
        ' 25. The strings are sorted first, so the order of report rows does not matter.
        Assert.Equal({"05/03 30", "06/03 25"}, Informe().Rows.Cast(Of DataRow).Select(Function(r) CDate(r("Fecha3")).ToString("dd/MM") & " " & CDbl(r("Numerico1"))).OrderBy(Function(s) s))
    End Sub

End Class
