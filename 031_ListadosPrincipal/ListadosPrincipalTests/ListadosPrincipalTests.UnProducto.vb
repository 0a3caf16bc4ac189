Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ''' <summary>Contesta el InputBox del código (el de Mono: un formulario con su caja de texto y su botón OK).</summary>
    Private Shared Sub ContestarCodigo(codigo As String)
        Dim contestar As EventHandler = Nothing
        contestar = Sub()
                        Dim d = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                        If d Is Nothing OrElse TypeOf d Is ClientesConDeuda.frmFechas OrElse Not d.Controls.OfType(Of TextBox)().Any() Then Return
                        RemoveHandler Application.Idle, contestar
                        d.Controls.OfType(Of TextBox)().Single().Text = codigo
                        CType(d.AcceptButton, Button).PerformClick()
                    End Sub
        AddHandler Application.Idle, contestar
    End Sub

    ' Ventas de un producto (030): las líneas de ese código en los tickets del periodo (el día 15 acaba a las 0:00), no
    ' las de otro código ni las de fuera del periodo.
    <Fact>
    Public Sub Menu_VentasDeUnProductoListaLasLineasDeEseCodigoEnElPeriodo()
        Ejecutar("INSERT INTO Articulos (Id, Nombre, hosteleria) VALUES (10, 'Champu', False)",
                 "INSERT INTO Articulos (Id, Nombre, hosteleria) VALUES (20, 'Tinte', False)",
                 "INSERT INTO Tickets (Id, Ticket, Efectivo, Tarjeta2, ImporteEntregado4, nombre) VALUES (1, #03/13/2024 10:30#, 12.5, 0, 0, 'Ana')",
                 "INSERT INTO Tickets (Id, Ticket, Efectivo, Tarjeta2, ImporteEntregado4, nombre) VALUES (2, #03/14/2024 17:00#, 30.25, 0, 0, 'Luis')",
                 "INSERT INTO Tickets (Id, Ticket, Efectivo, Tarjeta2, ImporteEntregado4, nombre) VALUES (3, #03/20/2024 11:00#, 12.5, 0, 0, 'Ana')",
                 "INSERT INTO LineasTicket (IdTicket, IdArticulo, PVP, ivaU, dtoU) VALUES (1, 10, 12.5, 2.5, 0)",
                 "INSERT INTO LineasTicket (IdTicket, IdArticulo, PVP, ivaU, dtoU) VALUES (2, 10, 6.1, 1.1, 0)",
                 "INSERT INTO LineasTicket (IdTicket, IdArticulo, PVP, ivaU, dtoU) VALUES (2, 20, 24, 4, 0)",
                 "INSERT INTO LineasTicket (IdTicket, IdArticulo, PVP, ivaU, dtoU) VALUES (3, 10, 12.5, 2.5, 0)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasUnProducto").PerformClick(),
             Sub(d)
                 ContestarCodigo("10")
                 Fechas(#3/13/2024#, #3/15/2024#)(d)
             End Sub)

        Dim t = TablaDelInforme(antes, "ListVentasUnProducto")
        Assert.Equal({"1 Champu Ana 12.5", "2 Champu Luis 6.1"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) r("Id") & " " & r("Producto") & " " & r("cliente") & " " & CDbl(r("EntradaBruto")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ' Ventas de un producto (030), listado completo: una venta facturada normal sale una vez, como producto normal, no
    ' también como venta a crédito; y al listarlo otra vez no quedan las líneas del listado anterior.
    <Fact>
    Public Sub Menu_VentasDeUnProductoNoListaLasVentasNormalesComoACredito()
        Ejecutar("INSERT INTO Articulos (Id, Nombre, hosteleria) VALUES (10, 'Champu', False)",
                 "INSERT INTO Tickets (Id, Ticket, factura, Efectivo, Tarjeta2, ImporteEntregado4, nombre) VALUES (1, #03/01/2024 10:30#, #03/13/2024#, 12.5, 0, 0, 'Ana')",
                 "INSERT INTO LineasTicket (IdTicket, IdArticulo, PVP, ivaU, dtoU) VALUES (1, 10, 12.5, 2.5, 0)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasUnProducto").PerformClick(),
             Sub(d)
                 ContestarCodigo("10")
                 Fechas(#3/13/2024#, #3/15/2024#)(d)
             End Sub)

        Dim t = TablaDelInforme(antes, "ListVentasUnProducto")
        Assert.Equal({"1 Ana PRODUCTO NORMAL"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Id") & " " & r("cliente") & " " & r("AlbNum")))

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasUnProducto").PerformClick(),
             Sub(d)
                 ContestarCodigo("10")
                 Fechas(#3/13/2024#, #3/15/2024#)(d)
             End Sub)
        t = TablaDelInforme(antes + 1, "ListVentasUnProducto")
        Assert.Equal({"1 Ana PRODUCTO NORMAL"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Id") & " " & r("cliente") & " " & r("AlbNum")))
    End Sub

    ' Ventas de un producto (030): una devolución de la serie normal (negativa) en un albarán, con el impuesto incluido,
    ' lleva su base y su impuesto negativos: -12,10 con 2,10 de impuesto da base -10 e impuesto -2,10.
    <Fact>
    Public Sub Menu_VentasDeUnProductoDaBaseEImpuestoNegativosALaDevolucion()
        Ejecutar("INSERT INTO Articulos (Id, Nombre, hosteleria) VALUES (10, 'Champu', False)",
                 "INSERT INTO Albaranes (Id, Fecha, Nombre, NUMALB) VALUES (5, #03/13/2024#, 'Ana', '7')",
                 "INSERT INTO LineasAlbaran (IdAlbaran, IdArticulo, PVP, Cantidad, ivaU, dtoU, Coste, tipolinea) VALUES (5, 10, 12.1, -1, 2.1, 0, 4, 0)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasUnProducto").PerformClick(),
             Sub(d)
                 ContestarCodigo("10")
                 Fechas(#3/13/2024#, #3/15/2024#)(d)
             End Sub)

        Dim inv = Globalization.CultureInfo.InvariantCulture
        Assert.Equal({"5 -10 -2.1 -12.1"}, TablaDelInforme(antes, "ListVentasUnProducto").Rows.Cast(Of DataRow).
                     Select(Function(r) r("Id") & " " & Math.Round(CDbl(r("baseimp")), 2).ToString(inv) & " " & Math.Round(CDbl(r("IvaReal")), 2).ToString(inv) & " " & Math.Round(CDbl(r("importebase")), 2).ToString(inv)))
    End Sub
End Class
