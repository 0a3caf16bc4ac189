Imports System.Windows.Forms
Imports ClientesConDeuda

Public Class ClientesConDeudaTests
    Inherits PruebaConBaseDatos

    ' La pantalla con el constructor que usa Instance, por el que la abre la caja (007): la conexión, el disco,
    ' el procesador, el tamaño, el idioma y el cliente.
    Private Function Abrir(cliente As Long) As frmClientesConDeuda
        Ejecutar("INSERT INTO variables (LimiteVozDeudas, vozDeudaActiva) VALUES (45, True)")
        Return New frmClientesConDeuda(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "", cliente)
    End Function

    ' Muestra la ventana y devuelve la excepción que su Load deje escapar.
    Private Shared Function Mostrar(f As Form) As Exception
        Dim fallo As Exception = Nothing
        Dim manejador As Threading.ThreadExceptionEventHandler = Sub(o, a) fallo = a.Exception
        AddHandler Application.ThreadException, manejador
        Try
            f.Show()
            Application.DoEvents()
        Catch ex As Exception
            fallo = ex
        Finally
            RemoveHandler Application.ThreadException, manejador
        End Try
        Return fallo
    End Function

    ' El listado de deudas (LoadDebts) está escrito para SQL Server (dbo., CASE, DateDiff(DAY..), GETDATE): en
    ' Access no corre y la rejilla queda vacía; el Load sigue con la consulta de usuarios (TOP 1) y termina.
    <Fact>
    Public Sub AbrirLaListaDeDeudasSeDetieneEnSuSqlDeSqlServer()
        Ejecutar("INSERT INTO variables (LimiteVozDeudas, vozDeudaActiva) VALUES (45, True)")
        Dim f = frmClientesConDeuda.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "", 0)
        Assert.Same(f, frmClientesConDeuda.Instance(Nothing, "", "", Nothing, "", 0))

        Dim fallo = Mostrar(f)

        Assert.Null(fallo)
        Assert.Equal(0, Ctl(Of DataGridView)(f, "grid_Deudas").Rows.Count)
    End Sub

    ' Modificar y eliminar una deuda (los botones se ven al elegir una, lo que se para en nombres de columna ocultos):
    ' eliminar oculta el importe nuevo y muestra su aviso, y aceptar elimina; modificar muestra el importe nuevo y su
    ' aviso, y aceptar cambia el importe (con el importe oculto, aceptar eliminaría la deuda).
    <Fact>
    Public Sub ModificarMuestraElImporteNuevoYEliminarSuAviso()
        Dim f = Abrir(0)
        Mostrar(f)
        Dim eliminar = Ctl(Of Button)(f, "cmdEliminarDeuda"), modificar = Ctl(Of Button)(f, "cmdModificarDeuda")
        eliminar.Visible = True : modificar.Visible = True
        Dim vistos = Function() {"frNuevoImporte", "lblInfoModificar", "lblInfoEliminar"}.Select(Function(n) Ctl(Of Control)(f, n).Visible)

        eliminar.PerformClick()
        Assert.Equal({False, False, True}, vistos())
        modificar.PerformClick()
        Assert.Equal({True, True, False}, vistos())
    End Sub

    ' Cobrar (cmdCobro): el diálogo de cobro muestra lo pendiente del pago: su consumo menos la parte con tarjeta de un pago mixto.
    <Fact>
    Public Sub CobrarMuestraLoPendienteYElCambio()
        Ejecutar("INSERT INTO Pagos (idPago, PCONSUMO) VALUES (7, 50)", "INSERT INTO PagoMixto (idPago, PCONSUMO) VALUES (7, 20)")
        Abrir(0)
        Dim c As New frmCobro(New Drawing.Point(0, 0), New Drawing.Size(600, 500), 3, "Ana", 7, 0, 50)

        Assert.Equal(30.0, CDbl(Ctl(Of TextBox)(c, "txtTotal").Text))
        Assert.Equal("Ana", Ctl(Of Label)(c, "lblNomCliente").Text)
        Ctl(Of TextBox)(c, "txtEntrega").Text = "45"
        Assert.Equal(15.0, CDbl(Ctl(Of TextBox)(c, "txtCambio").Text))
    End Sub

    ' Con una entrega que no cubre lo pendiente no hay cambio (puede quedar fiado).
    <Fact>
    Public Sub UnaEntregaMenorNoDaCambio()
        Ejecutar("INSERT INTO Pagos (idPago, PCONSUMO) VALUES (7, 50)")
        Abrir(0)
        Dim c As New frmCobro(New Drawing.Point(0, 0), New Drawing.Size(600, 500), 3, "Ana", 7, 0, 50)

        Ctl(Of TextBox)(c, "txtEntrega").Text = "10"
        Assert.Equal(0.0, CDbl(Ctl(Of TextBox)(c, "txtCambio").Text))
        Assert.Equal(50.0, CDbl(Ctl(Of TextBox)(c, "txtTotal").Text))
    End Sub

    ' Pagar con tarjeta regalo: una tarjeta emitida y sin caducar se acepta, también el día que caduca; una caducada no.
    <Fact>
    Public Sub TarjetaRegaloValidaSeAceptaYCaducadaNo()
        Ejecutar("INSERT INTO Reembolsos_de_Clientes (célula, importe_tarjeta_regalo, día_caducidad_tarjeta_regalo, estado_reembolso, tipo_reembolso) VALUES (11, 25, '2099-01-01', 'i', 'Tarjeta Regalo')",
                 "INSERT INTO Reembolsos_de_Clientes (célula, importe_tarjeta_regalo, día_caducidad_tarjeta_regalo, estado_reembolso, tipo_reembolso) VALUES (12, 25, '2001-01-01', 'i', 'Tarjeta Regalo')",
                 "INSERT INTO Reembolsos_de_Clientes (célula, importe_tarjeta_regalo, día_caducidad_tarjeta_regalo, estado_reembolso, tipo_reembolso) VALUES (13, 25, '" & Date.Today.ToString("yyyy-MM-dd") & "', 'i', 'Tarjeta Regalo')")
        Abrir(0)
        For Each caso In {New With {.num = "11", .ok = True}, New With {.num = "12", .ok = False}, New With {.num = "13", .ok = True}}
            Dim t As New frmSelTarjetaRegalo(New Drawing.Point(0, 0), New Drawing.Size(500, 400))
            Assert.Null(Mostrar(t))
            Ctl(Of TextBox)(t, "txtnumVale").Text = caso.num
            Ctl(Of Button)(t, "cmdAplicaTRegalo").PerformClick()
            Assert.Equal(caso.ok, t.DialogResult = DialogResult.OK)
            Assert.Equal(Not caso.ok, Ctl(Of Panel)(t, "frNoExisteVale").Visible)
            t.Dispose()
        Next
    End Sub

    ' Cobrar: el panel de empleados del cobro hace un recuadro por empleado (código e inicial del nombre), con los
    ' empleados de la tabla Empleados.
    <Fact>
    Public Sub CobrarMuestraUnRecuadroPorEmpleado()
        Ejecutar("INSERT INTO Pagos (idPago, PCONSUMO) VALUES (7, 50)",
                 "INSERT INTO Empleados (IdEmpleado, Codigo, Nombre, Apellidos) VALUES (1, 7, 'Eva', 'Gil')",
                 "INSERT INTO Empleados (IdEmpleado, Codigo, Nombre, Apellidos) VALUES (2, 8, 'Luis', 'Paz')")
        Abrir(0)
        Dim c As New frmCobro(New Drawing.Point(0, 0), New Drawing.Size(600, 500), 3, "Ana", 7, 0, 50)
        c.CargarEmpleados()
        Dim recuadros = Todos(Ctl(Of PanelTactil.PanelTactil)(c, "PanelEmpleados")).OfType(Of PanelTactil.ObjetoPanel)()
        Assert.Equal({"7 E.", "8 L."}, recuadros.Select(Function(r) r.TextoBoton).OrderBy(Function(t) t))
    End Sub

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    ' Clientes con deudas pagadas: pide el periodo (frmFechas) y la rejilla de deudas lista las pagadas en él.
    <Fact>
    Public Sub HistoricoDeDeudasPagadasListaLasPagadasDelPeriodo()
        Ejecutar("INSERT INTO Sujetos (Suc_num_sujeto, Origen, numero, razon_social, site_id) VALUES (1, 'C', '10', 'Ana Ruiz', 10)",
                 "INSERT INTO Sujetos (Suc_num_sujeto, Origen, numero, razon_social, site_id) VALUES (1, 'C', '11', 'Luis Gil', 11)",
                 "INSERT INTO Deudas_Devoluciones (num_renglon, tipo, numero, Total, Pagada, fecha, suc_num_sujeto, num_sujeto) VALUES (1, 'VEN', 'F1', 30, True, #03/05/2024#, 1, 'C10')",
                 "INSERT INTO Deudas_Devoluciones (num_renglon, tipo, numero, Total, Pagada, fecha, suc_num_sujeto, num_sujeto) VALUES (2, 'VEN', 'F2', 20, False, #03/06/2024#, 1, 'C11')",
                 "INSERT INTO Deudas_Devoluciones (num_renglon, tipo, numero, Total, Pagada, fecha, suc_num_sujeto, num_sujeto) VALUES (3, 'DEV', 'F3', 15, True, #04/02/2024#, 1, 'C11')")
        Dim f = Abrir(0)
        Mostrar(f)

        Usar(Sub() Ctl(Of Button)(f, "CmdHistoritoDeudasPagadas").PerformClick(),
             Sub(d)
                 Ctl(Of MonthCalendar)(d, "mcDesde").SetDate(#3/1/2024#)
                 Ctl(Of MonthCalendar)(d, "mcHasta").SetDate(#3/31/2024#)
                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
             End Sub)

        Dim deudas = Ctl(Of DataGridView)(f, "grid_Deudas").Rows.Cast(Of DataGridViewRow)
        Assert.Equal({"Ana Ruiz 30"}, deudas.Select(Function(r) r.Cells("Cliente").Value & " " & r.Cells("Total").Value))
    End Sub

End Class
