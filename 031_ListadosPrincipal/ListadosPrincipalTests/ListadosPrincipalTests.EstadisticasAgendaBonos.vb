' Each test seeds the tables it needs, clicks one menu button and compares selected generic
' columns (Texto*, Numerico*, Memo1, Fecha1) of the shown report's rows against expected strings.
' Filas takes one listing through the same steps: build the menu, record how many reports were
' already shown, click the button wrapped in Usar with the period from Fechas, and read the new
' report's rows. Most assertions sort the joined strings, so they do not depend on row order.
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

' Los listados de estadísticas, agenda y bonos de 026 que abre el menú, sobre las ventas, citas y bonos que inserta
' cada prueba.
Partial Public Class ListadosPrincipalTests

    ''' <summary>
    ''' Taking the count before the click lets Informe be given the earlier count, so the rows come
    ''' from the report this click produced.
    ''' </summary>
    Private Function Filas(boton As String, desde As Date, hasta As Date) As List(Of DataRow)
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count
        Usar(Sub() Ctl(Of Button)(f, boton).PerformClick(), Fechas(desde, hasta))
        Return Informe(antes).Rows.Cast(Of DataRow).ToList()
    End Function

    ' Dos días de ventas del periodo y uno fuera: el coste es el de la línea, o el actual del producto si la línea no
    ' lo tiene.
    <Fact>
    Public Sub Menu_BeneficiosDeLasVentasDelPeriodoConElCosteDeLaLineaODelProducto()
        ' Invoice 1 has its own line cost, invoice 2 has none so the product cost (3) must be
        ' used, and invoice 3 falls outside the period and must not appear.
        Ejecutar("INSERT INTO Proveedores (codigo, nombre) VALUES (3, 'Cosmeticos SA')",
                 "INSERT INTO Productos (codigo, nombre, CodigoBarras, coste, proveedor) VALUES (10, 'Champu', '8400001', 3, 3)",
                 "INSERT INTO cabecera_factura (numero, fechaventa) VALUES (1, #03/05/2024#)",
                 "INSERT INTO detalle_factura (num_factura, codigo, unidades, precio, coste, tipo_venta) VALUES (1, 10, 2, 10, 2.5, 'P')",
                 "INSERT INTO cabecera_factura (numero, fechaventa) VALUES (2, #03/06/2024#)",
                 "INSERT INTO detalle_factura (num_factura, codigo, unidades, precio, tipo_venta) VALUES (2, 10, 1, 5, 'P')",
                 "INSERT INTO cabecera_factura (numero, fechaventa) VALUES (3, #04/05/2024#)",
                 "INSERT INTO detalle_factura (num_factura, codigo, unidades, precio, coste, tipo_venta) VALUES (3, 10, 7, 35, 2.5, 'P')")

        Dim t = Filas("cmdBeneficios", #3/1/2024#, #3/31/2024#)

        Assert.Equal("Listados_Estadisticas_Stock_Agenda_Bonos.Beneficios.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        ' Invoice 1 gives 2 units, line cost 2.5 and price 10; invoice 2 gives 1 unit with the
        ' product cost 3 and price 5. Numerico4 matches the inserted price, not units times price.
        Assert.Equal({"8400001 Champu Cosmeticos SA 1 3 5", "8400001 Champu Cosmeticos SA 2 2.5 10"},
                     t.Select(Function(r) String.Join(" ", r("Texto1"), r("Texto2"), r("Texto3"), r("Numerico2"), r("Numerico3"), r("Numerico4"))).OrderBy(Function(s) s))
    End Sub

    ' Ausentes: las citas no anuladas de clientes sin ninguna venta en el periodo.
    <Fact>
    Public Sub Menu_CitasAusentesLasDeClientesQueNoCompraronEnElPeriodo()
        ' Client 1 has a sale in the period, so their appointment is excluded. Client 2 has one
        ' active appointment and one with anulado = -1, so only the 11:30 appointment remains.
        Ejecutar("INSERT INTO empleados (codigo, nombre, apellidos) VALUES (7, 'Ana', 'Perez')",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos) VALUES (1, 'Luis', 'Gil')",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos) VALUES (2, 'Eva', 'Sanz')",
                 "INSERT INTO servicios (codigo, nombre) VALUES (20, 'Corte')",
                 "INSERT INTO agenda (num_cita, fecha, hora_inicio, empleado, cliente, servicio, anulado) VALUES (1, #03/05/2024#, #03/05/2024 10:00:00#, 7, 1, 20, 0)",
                 "INSERT INTO agenda (num_cita, fecha, hora_inicio, empleado, cliente, servicio, anulado) VALUES (2, #03/06/2024#, #03/06/2024 11:30:00#, 7, 2, 20, 0)",
                 "INSERT INTO agenda (num_cita, fecha, hora_inicio, empleado, cliente, servicio, anulado) VALUES (3, #03/07/2024#, #03/07/2024 12:00:00#, 7, 2, 20, -1)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente) VALUES (1, #03/05/2024#, 1)")

        Dim t = Filas("cmdCitasAusentes", #3/1/2024#, #3/31/2024#)

        Assert.Equal("Listados_Estadisticas_Stock_Agenda_Bonos.Agenda.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"Eva Sanz Corte 11:30 Ana Listado de Citas Ausentes"},
                     t.Select(Function(r) String.Join(" ", r("Texto1"), r("Memo1"), r("Texto24"), r("Texto22"), r("Texto30"))))
    End Sub

    ' Perdidos: los que no vienen desde el principio del periodo, con el empleado de su última venta, y los que nunca
    ' compraron, con la última visita de su ficha.
    <Fact>
    Public Sub Menu_ClientesPerdidosLosQueNoCompranDesdeElPrincipioDelPeriodo()
        ' Client 1's last sale is before the period and client 3 never bought, so both are
        ' expected. Client 2 bought inside the period and is excluded.
        Ejecutar("INSERT INTO clientes (Codigo, Nombre, Apellidos) VALUES (1, 'Luis', 'Gil')",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos) VALUES (2, 'Eva', 'Sanz')",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos, ultimavisita) VALUES (3, 'Ines', 'Rey', #11/20/2023#)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente) VALUES (1, #01/10/2024#, 1)",
                 "INSERT INTO detalle_factura (num_factura, nombreempleado) VALUES (1, 'Ana')",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente) VALUES (2, #01/12/2024#, 2)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente) VALUES (3, #03/05/2024#, 2)")

        Dim t = Filas("cmdClientesPerdidos", #3/1/2024#, #3/31/2024#)

        ' Fecha1 is formatted explicitly so the text does not vary with culture. The never-bought
        ' client has no employee, which leaves two spaces, and a 0 in Numerico22, while client 1
        ' has 1.
        Assert.Equal({"Ines Rey 20/11/2023  0", "Luis Gil 10/01/2024 Ana 1"},
                     t.Select(Function(r) String.Join(" ", r("Texto1"), Format(r("Fecha1"), "dd/MM/yyyy"), r("Texto3"), r("Numerico22"))).OrderBy(Function(s) s))
    End Sub

    ' Activos: cada bono con sus consumos (los de un día y un empleado, juntos) o, sin consumos, una fila con 0.
    <Fact>
    Public Sub Menu_BonosActivosConSusConsumosPorDiaYEmpleado()
        Ejecutar("INSERT INTO empleados (codigo, nombre, apellidos) VALUES (7, 'Ana', 'Perez')",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos) VALUES (1, 'Luis', 'Gil')",
                 "INSERT INTO servicios (codigo, nombre) VALUES (20, 'Corte')",
                 "INSERT INTO familias (codigo, nombre) VALUES (30, 'Tratamientos')")
        ' The bono dates are relative to today (alta 10 days ago, valid for 300 more), so the
        ' bonos stay active whenever the test runs.
        Dim hoy = Date.Today
        ' OleDb parameters are positional, so values must be added in the same order as the "?"
        ' marks. The command is reused, which is why its parameters are cleared for each bono.
        Using cmd As New OleDb.OleDbCommand("INSERT INTO cabecera_bonos (numbono, fecha_alta, fecha_desde, fecha_hasta, cliente, servicio, familia, num_sesiones, estado) VALUES (?, ?, ?, ?, 1, ?, ?, 5, ?)", cn)
            ' Each array holds numbono, servicio, familia and estado. Bono 2 has only a family,
            ' and bono 3 has estado -1, so it must not show in the listing.
            For Each bono In {({1, 20, 0, 0}), ({2, 0, 30, 0}), ({3, 20, 0, -1})}
                cmd.Parameters.Clear()
                For Each v In {bono(0), hoy.AddDays(-10), hoy.AddDays(-10), hoy.AddDays(300), bono(1), bono(2), bono(3)}
                    cmd.Parameters.AddWithValue("?", v)
                Next
                cmd.ExecuteNonQuery()
            Next
        End Using
        ' Bono 1 gets two uses on one day with the same employee and one on another day, so the
        ' listing groups them into two rows with counts 2 and 1.
        Ejecutar("INSERT INTO detalle_bono (num_bono, fecha_consumo, empleado) VALUES (1, #03/05/2024#, 7)",
                 "INSERT INTO detalle_bono (num_bono, fecha_consumo, empleado) VALUES (1, #03/05/2024#, 7)",
                 "INSERT INTO detalle_bono (num_bono, fecha_consumo, empleado) VALUES (1, #03/12/2024#, 7)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        ' The button is clicked directly, without Usar or Fechas as the other listings here use.
        Ctl(Of Button)(f, "cmdBonosActivos").PerformClick()

        ' The grouped uses are numbered Consumo 1 and 2, and the employee shows as first name plus
        ' surname initial. Bono 2, with no uses, gives one row with 0 and empty text columns.
        Assert.Equal({"1 Corte Consumo 1 2 Ana P.", "1 Corte Consumo 2 1 Ana P.", "2 Tratamientos  0 "},
                     Informe(antes).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("Texto21"), r("Memo1"), r("Texto23"), r("Numerico2"), r("Texto22"))).OrderBy(Function(s) s))
    End Sub

    ' Por marca: las ventas y, en negativo, los abonos, con el coste actual del producto.
    <Fact>
    Public Sub Menu_BeneficiosPorMarcaRestaLosAbonos()
        ' The sale line has cost 2.5, but both expected rows use the product cost 3, and the
        ' credit-note line must come out negated.
        Ejecutar("INSERT INTO marcas (codigo, nombre) VALUES (5, 'Brillo')",
                 "INSERT INTO Productos (codigo, nombre, codigocliente, coste, marca) VALUES (10, 'Champu', 'CH10', 3, 5)",
                 "INSERT INTO cabecera_factura (numero, fechaventa) VALUES (1, #03/05/2024#)",
                 "INSERT INTO detalle_factura (num_factura, codigo, unidades, precio, coste) VALUES (1, 10, 2, 10, 2.5)",
                 "INSERT INTO cabecera_abono (numero, fechaventa) VALUES (1, #03/06/2024#)",
                 "INSERT INTO detalle_abono (num_abono, num_factura, codigo, unidades, precio, coste) VALUES (1, 1, 10, 1, 5, 2.5)")

        Dim t = Filas("cmdBeneficiosXMarca", #3/1/2024#, #3/31/2024#)

        ' Sale: 2 units, price 10. Credit note: 1 unit and price 5 become -1 and -5.
        Assert.Equal({"CH10 Champu Brillo -1 3 -5", "CH10 Champu Brillo 2 3 10"},
                     t.Select(Function(r) String.Join(" ", r("Texto1"), r("Texto2"), r("Texto3"), r("Numerico2"), r("Numerico3"), r("Numerico4"))).OrderBy(Function(s) s))
    End Sub

    ' Envíos a talleres: cada arreglo cobrado, en factura o en ticket, una vez.
    <Fact>
    Public Sub Menu_EnviosATalleresListaCadaArregloDeFacturasYTicketsUnaVez()
        ' Repair 8 is charged on an invoice (detalle_factura) and repair 9 on a ticket
        ' (detalle_factura_1). Each must appear exactly once, under its own document number and
        ' price.
        Ejecutar("INSERT INTO talleres (codigo, nombre) VALUES (1, 'Taller Norte')", "INSERT INTO arreglos (codigo, nombre) VALUES (2, 'Bajo')",
                 "INSERT INTO arreglos_productos (num_arreglo, cod_arreglo, cod_taller, nom_cliente_recogida) VALUES (8, 2, 1, 'Luis')",
                 "INSERT INTO arreglos_productos (num_arreglo, cod_arreglo, cod_taller, nom_cliente_recogida) VALUES (9, 2, 1, 'Eva')",
                 "INSERT INTO cabecera_factura (numero, fechaventa) VALUES (1, #03/05/2024#)",
                 "INSERT INTO detalle_factura (num_factura, precio, tipo_venta, Num_Arreglo) VALUES (1, 12, 'S', 8)",
                 "INSERT INTO cabecera_factura_1 (numero, fechaventa) VALUES (4, #03/06/2024#)",
                 "INSERT INTO detalle_factura_1 (num_factura, precio, tipo_venta, Num_Arreglo) VALUES (4, 9, 'S', 9)")

        Dim t = Filas("cmdEnviosATalleres", #3/1/2024#, #3/31/2024#)

        Assert.Equal({"1 Bajo Taller Norte Luis 12", "4 Bajo Taller Norte Eva 9"},
                     t.Select(Function(r) String.Join(" ", r("Texto1"), r("Texto2"), r("Texto3"), r("Texto4"), r("Numerico4"))).OrderBy(Function(s) s))
    End Sub
End Class
