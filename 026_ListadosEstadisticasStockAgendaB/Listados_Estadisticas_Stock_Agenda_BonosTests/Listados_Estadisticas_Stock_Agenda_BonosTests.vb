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

        Assert.Equal(antes, ReportViewer.Mostrados.Count)
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmNoHayDatos)
    End Sub

End Class
