' Checks that the deleted-sales listing opened from the menu shows only invoices that are both
' marked deleted and dated inside the chosen period, reading the rows from the report's
' "VentasEliminada" table.
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ' Ventas eliminadas (030): las facturas eliminadas del periodo, con el nombre del cliente, la forma de pago y el total;
    ' no las eliminadas fuera del periodo ni las no eliminadas.
    <Fact>
    Public Sub Menu_VentasEliminadasListaLasFacturasEliminadasDelPeriodo()
        ' Of the four invoices, 103 is deleted but outside the period and 104 is inside it but not
        ' marked deleted, so only 101 and 102 may appear.
        Ejecutar("INSERT INTO clientes (Codigo, Nombre, Apellidos) VALUES (5, 'Ana', 'Ruiz')",
                 "INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')",
                 "INSERT INTO Hist_Cab_Fac VALUES (101, 1, 10, 'Champu', 5, 1, #03/13/2024#, 121, 21, #10:30:00#, 'ELIMINADO')",
                 "INSERT INTO Hist_Cab_Fac VALUES (102, 1, 11, 'Tinte', 5, 1, #03/14/2024#, 60.5, 10.5, #11:00:00#, 'ELIMINADO')",
                 "INSERT INTO Hist_Cab_Fac VALUES (103, 1, 10, 'Champu', 5, 1, #03/20/2024#, 121, 21, #10:30:00#, 'ELIMINADO')",
                 "INSERT INTO Hist_Cab_Fac VALUES (104, 1, 10, 'Champu', 5, 1, #03/14/2024#, 121, 21, #12:00:00#, 'VENTA')")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdventaseliminadas").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "VentasEliminada")
        Assert.Equal("Listados_Caja_Ventas.ListadoVentasEliminadas.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        ' The expected base is the total minus the value inserted after it (121 − 21 = 100, 60.5 −
        ' 10.5 = 50), and invariant-culture formatting keeps "60.5" the same on any machine.
        Assert.Equal({"101 Ana Ruiz Efectivo 100 121", "102 Ana Ruiz Efectivo 50 60.5"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) r("Numero_Factura") & " " & r("Cliente") & " " & r("Tipo_Pago") & " " &
                         CDbl(r("Base_imponible")).ToString(Globalization.CultureInfo.InvariantCulture) & " " & CDbl(r("Total")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub
End Class
