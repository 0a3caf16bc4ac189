' Drives the listing menus and their dialogs through their real Windows Forms controls against a
' seeded test database, then checks the rows each report or printout received. Each test fills
' tables with Ejecutar and opens a menu, either through the program's start-up entry (Menu), a
' form's Instance or its constructor. It then clicks a button found with Ctl, giving Usar both the
' click that opens a dialog and the steps to carry out in that dialog. Reports are observed
' through ReportViewer.Mostrados, and printouts through Ticket.Imprimir.Impresos and
' Ticket.ImprimirFactura.Impresos. A test records the count first and then reads only what was
' added after it. Access date literals are month/day, so #03/05/2024# is 5 March, and a 1–31 March
' period keeps it while #04/05/2024# falls outside.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports Utilidades
Imports Listados_Principal

Public Class ListadosPrincipalTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so this constructor runs before
    ''' each one and no test sees an Informes.accdb left behind by another.
    ''' </summary>
    Public Sub New()
        ' Los menús abren Informes.accdb junto al programa (aquí, el anfitrión de pruebas): cada prueba empieza sin él.
        File.Delete(Path.Combine(Application.StartupPath, "Informes.accdb"))
    End Sub

    ''' <summary>El menú como lo abre el inicio (Inicio Listados).</summary>
    Private Function Menu() As Form
        ' The form returned for "Listados" must be the main menu. Show is needed so the buttons
        ' clicked later belong to a displayed form.
        Dim f = Inicio.Programa.AbrirParte("Listados", cn)
        Assert.IsType(Of frmPrincipal)(f)
        f.Show()
        Return f
    End Function

    ''' <summary>Pulsa un botón que el formulario aún está sacando con una animación.</summary>
    Private Shared Sub Pulsar(b As Button)
        ' Button.PerformClick does nothing while the button cannot be selected (hidden or
        ' disabled, as during the slide-in). Calling the protected OnClick through reflection
        ' raises Click regardless of that state.
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub

    ''' <summary>Elige el periodo en el diálogo de fechas de 010 (frmFechas), que abren los listados.</summary>
    Private Shared Function Fechas(desde As Date, hasta As Date) As Action(Of Form)
        ' The returned action receives the dialog that the menu button opened. It fails at once if
        ' that dialog is not the dates form, which would mean the button opened something else.
        Return Sub(d)
                   Assert.IsType(Of ClientesConDeuda.frmFechas)(d)
                   ' SetDate makes the given day both the start and the end of the calendar's
                   ' selection, so each calendar holds exactly one boundary date of the period.
                   Ctl(Of MonthCalendar)(d, "mcDesde").SetDate(desde)
                   Ctl(Of MonthCalendar)(d, "mcHasta").SetDate(hasta)
                   Ctl(Of Button)(d, "cmdAceptar").PerformClick()
               End Sub
    End Function

    ''' <summary>La tabla del informe que se acaba de mostrar, el único desde antes.</summary>
    Private Shared Function Informe(antes As Integer) As DataTable
        ' Exactly one report must have been shown since the count was taken. Zero or two reports
        ' fail here, before the table is read.
        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        ' The table is the value of the last data source named "DataSet1" on the newest report. A
        ' report that lacks that name makes Last throw.
        Return CType(ReportViewer.Mostrados.Last().DataSources.Last(Function(d) d.Name = "DataSet1").Value, DataTable)
    End Function

    <Fact>
    Public Sub Menu_EntradaDeStockListaLasEntradasDelPeriodo()
        ' Three stock movements: 12 units of type 1 on 5 March, 1 unit of type 2 on 6 March, and 5
        ' units of type 1 on 5 April.
        Ejecutar("INSERT INTO Proveedores (codigo, nombre) VALUES (3, 'Cosmeticos SA')",
                 "INSERT INTO Productos (codigo, nombre, CodigoBarras, coste, proveedor) VALUES (10, 'Champu', '8400001', 2.5, 3)",
                 "INSERT INTO historicoStock (codigo, nombre, fecha, tipo, Cantidad, coste) VALUES (10, 'Champu', #03/05/2024#, 1, 12, 2.5)",
                 "INSERT INTO historicoStock (codigo, nombre, fecha, tipo, Cantidad, coste) VALUES (10, 'Champu', #03/06/2024#, 2, 1, 2.5)",
                 "INSERT INTO historicoStock (codigo, nombre, fecha, tipo, Cantidad, coste) VALUES (10, 'Champu', #04/05/2024#, 1, 5, 2.5)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdEntradaStock").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Dim t = Informe(antes)
        Assert.Equal("Listados_Estadisticas_Stock_Agenda_Bonos.EntradaStock.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        ' A single row holding 12 shows that both the type 2 movement inside March and the April
        ' entry are left out.
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("8400001", t.Rows(0)("Texto6"))
        Assert.Equal(12.0, CDbl(t.Rows(0)("Numerico1")))
        Assert.Equal("Entradas de Productos", t.Rows(0)("Texto30"))
        ' Texto23 carries the supplier's name, reached through the product's proveedor code 3, and
        ' Texto6 carries its CodigoBarras.
        Assert.Equal("Cosmeticos SA", t.Rows(0)("Texto23"))
    End Sub

    <Fact>
    Public Sub Menu_VisitasPorSeccionListaLasVentasDelPeriodoConSuSeccion()
        ' Invoice 1 (5 March) and invoice 2 (5 April) sell the same product of section 4, both
        ' paid with method 1.
        Ejecutar("INSERT INTO seccion VALUES (4, 'Cosmetica')", "INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')",
                 "INSERT INTO Productos (codigo, nombre, precio, coste, seccion) VALUES (10, 'Champu', 5, 2, 4)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, empleado) VALUES (1, #03/05/2024#, 0, 1, 7)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, impuesto_2, nombreempleado, tipo_venta) VALUES (1, 10, 'Champu', 2, 10, 1.5, 0, 'Ana', 'P')",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, empleado) VALUES (2, #04/05/2024#, 0, 1, 7)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, impuesto_2, nombreempleado, tipo_venta) VALUES (2, 10, 'Champu', 1, 5, 0.8, 0, 'Ana', 'P')")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVisitasXSeccion").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Dim t = Informe(antes)
        Assert.Equal("Listados_Estadisticas_Stock_Agenda_Bonos.VisitasXSeccion.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        ' Only invoice 1 lies in March, so one row is expected, with its product, section name,
        ' payment method name and employee name.
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal({"Champu", "Cosmetica", "Efectivo", "Ana"}, {t.Rows(0)("Texto3"), t.Rows(0)("Texto23"), t.Rows(0)("Texto4"), t.Rows(0)("Texto7")})
    End Sub

    <Fact>
    Public Sub ListadosStock_ProductosPorNombreEnLaBaseDeInformes()
        ' The two products are inserted in code order Tinte then Champu, so the expected
        ' Champu-first order proves the name ordering chosen in the dialog.
        Ejecutar("INSERT INTO Productos (codigo, descripcion, precio, cste) VALUES (1, 'Tinte', 9, 4)",
                 "INSERT INTO Productos (codigo, descripcion, precio, cste) VALUES (2, 'Champu', 5, 2)")
        Dim f = frmListadosStock.Instance(cn, "D1", "P1", New Redimensionar(cn, "D1", "P1"), "ESPAÑOL")
        ' A second Instance call, even with Nothing in place of the resizer, returns the very same
        ' form while it is still open.
        Assert.Same(f, frmListadosStock.Instance(cn, "D1", "P1", Nothing, "ESPAÑOL"))
        f.Show()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdProductos").PerformClick(),
             Sub(d)
                 ' optNombre picks the order by name. The dialog is accepted with it checked, and
                 ' the report rows come back sorted alphabetically.
                 Ctl(Of RadioButton)(d, "optNombre").Checked = True
                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
             End Sub)

        Dim t = Informe(antes)
        Assert.Equal({"Champu", "Tinte"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Texto1")))
        ' The prices follow the same order as the names: 5 for Champu, 9 for Tinte.
        Assert.Equal({5.0, 9.0}, t.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("Numerico1"))))
    End Sub
    ''' <summary>Lo que el menú de estadísticas lee de la empresa (opciones) y el esquema de 045 no tiene.</summary>
    Private Sub OpcionesDeEstadisticas()
        ' The columns are added first so that the INSERT can fill simbolo and NumDecimales. This
        ' leaves the Opciones table with exactly one row.
        Ejecutar("ALTER TABLE Opciones ADD COLUMN simbolo TEXT", "ALTER TABLE Opciones ADD COLUMN NumDecimales INTEGER",
                 "INSERT INTO Opciones (nombre, direccion, simbolo, modulofacturas, NumDecimales) VALUES ('Peluqueria', 'Mayor 1', 'EUR', False, 2)")
    End Sub

    <Fact>
    Public Sub Estadisticas_ProductosMasVendidosSumaLasVentasDelPeriodo()
        OpcionesDeEstadisticas()
        ' Invoices of 5 and 20 March sell 2 and 3 units for 10 and 15. The third invoice, on 5
        ' April, sells 7 for 35 and is outside the period.
        Ejecutar("INSERT INTO Productos (codigo, nombre, precio, coste) VALUES (10, 'Champu', 5, 2)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido) VALUES (1, #03/05/2024#, True)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, descuento, recargo, precio_unit, ProductoDeMenu, Menu) VALUES (1, 10, 'Champu', 2, 10, 1.7, 0, 0, 5, False, False)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido) VALUES (2, #03/20/2024#, True)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, descuento, recargo, precio_unit, ProductoDeMenu, Menu) VALUES (2, 10, 'Champu', 3, 15, 2.6, 0, 0, 5, False, False)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido) VALUES (3, #04/05/2024#, True)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, descuento, recargo, precio_unit, ProductoDeMenu, Menu) VALUES (3, 10, 'Champu', 7, 35, 6, 0, 0, 5, False, False)")
        Dim f = frmVentasEstadisticas.Instance(cn, "D1", "P1", "Castellano")
        f.Show()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdProductosMasVendidos").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))
        f.Close() ' Instance da el menú hasta que se cierra; el Dispose de la prueba no lo cierra.

        Dim t = Informe(antes)
        Assert.Equal("Listados_Principal.productosmasvendidos.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal({"Champu", "Productos"}, {t.Rows(0)("Texto5"), t.Rows(0)("Texto21")})
        ' 5 is the March units, 2 + 3, and 25 is the March amount, 10 + 15. The April sale of 7
        ' units for 35 adds to neither.
        Assert.Equal({5.0, 25.0, 2.0}, {CDbl(t.Rows(0)("Numerico3")), CDbl(t.Rows(0)("Numerico10")), CDbl(t.Rows(0)("Numerico1"))})
    End Sub
    ' La caja del selector de 029: por meses del año elegido, y por días del mes elegido (vista "Meses", en barras).
    <Fact>
    Public Sub Estadisticas_CajaPorMesesDelAñoYPorDiasDelMesElegidosEnElSelectorDe029()
        OpcionesDeEstadisticas()
        ' Three invoices fall in March, one each on 5 March 2024, 20 March 2024 and 5 March 2023.
        ' A fourth, on 5 April 2024, checks that other months stay separate.
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido) VALUES (1, #03/05/2024#, True)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, descuento, recargo) VALUES (1, 10, 'Champu', 2, 10, 1.7, 0, 0)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido) VALUES (2, #03/20/2024#, True)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, descuento, recargo) VALUES (2, 10, 'Champu', 3, 15, 2.6, 0, 0)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido) VALUES (3, #03/05/2023#, True)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, descuento, recargo) VALUES (3, 10, 'Champu', 7, 35, 6, 0, 0)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido) VALUES (4, #04/05/2024#, True)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, descuento, recargo) VALUES (4, 10, 'Champu', 7, 35, 6, 0, 0)")
        Dim f = frmVentasEstadisticas.Instance(cn, "D1", "P1", "Castellano")
        f.Show()
        Dim antes = ReportViewer.Mostrados.Count
        Usar(Sub() Ctl(Of Button)(f, "cmdCajaxDias").PerformClick(),
             Sub(d)
                 ' cmdAnual chooses the yearly view, and setting cbanyoDesde to 2024 then
                 ' restricts it to that year.
                 Ctl(Of Button)(d, "cmdAnual").PerformClick()
                 Ctl(Of ComboBox)(d, "cbanyoDesde").SelectedItem = 2024
                 Pulsar(Ctl(Of Button)(d, "cmdBarras"))
             End Sub)
        Dim t = Informe(antes)
        ' The March rows are kept by comparing Texto4 with the month name in the current culture,
        ' and rows with a zero amount are dropped.
        Dim marzo = t.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("Texto4")) = Format(#3/1/2024#, "MMMM") AndAlso CDbl(r("Numerico2")) <> 0).
            Select(Function(r) (CStr(r("Texto5")), CDbl(r("Numerico2")))).ToList()
        ' Only 2024 appears, with 10 + 15 = 25. The 35 of March 2023 is excluded by the chosen
        ' year.
        Assert.Equal({("2024", 25.0)}, marzo)

        antes = ReportViewer.Mostrados.Count
        Usar(Sub() Ctl(Of Button)(f, "cmdCajaxDias").PerformClick(),
             Sub(d)
                 Ctl(Of Button)(d, "cmdMensual").PerformClick()
                 Ctl(Of ComboBox)(d, "cbanyoDesde").SelectedItem = 2024
                 ' The daily view is expected to show only the two March 2024 invoices, which is
                 ' what index 2 of cbmesDesde has to select.
                 Ctl(Of ComboBox)(d, "cbmesDesde").SelectedIndex = 2
                 Pulsar(Ctl(Of Button)(d, "cmdBarras"))
             End Sub)
        f.Close() ' Instance da el menú hasta que se cierra; el Dispose de la prueba no lo cierra.
        t = Informe(antes)
        Assert.Equal("Listados_Principal.GraficoXDiasBarras.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        ' The non-zero daily amounts are 10 and 15, from 5 and 20 March. Neither the 2023 sale nor
        ' the April sale appears.
        Assert.Equal({10.0, 15.0}, t.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("Numerico2"))).Where(Function(v) v <> 0))
    End Sub
    <Fact>
    Public Sub Menu_EtiquetasDeLosProductosElegidosConSuPrecio()
        OpcionesDeEstadisticas()
        ' Borrar is added so the product row can be marked as not deleted. detalle_precio gives
        ' product 10 the price 4.95 under identificador 0.
        Ejecutar("ALTER TABLE Productos ADD COLUMN Borrar BOOLEAN",
                 "INSERT INTO Productos (codigo, nombre, precio, codigocliente, Borrar) VALUES (10, 'Champu', 5.5, 'CH10', False)",
                 "INSERT INTO detalle_precio (identificador, producto, precio) VALUES (0, 10, 4.95)")
        Dim f = Menu()
        Ctl(Of Button)(f, "cmdEtiquetas").PerformClick()
        ' The labels form is looked up among the open forms, and Single fails if none or more than
        ' one is open.
        Dim e = Application.OpenForms.OfType(Of frmImprimirEtiquetas)().Single()
        Dim antes = ReportViewer.Mostrados.Count

        Ctl(Of TextBox)(e, "txt_nombreproducto").Text = "Champ"
        ' Searching "Champ" fills grid_productos. The first row is then made current, and the
        ' protected OnCellClick is raised for it as a user click would do.
        Ctl(Of Button)(e, "bt_buscarcodigo").PerformClick()
        Dim productos = Ctl(Of DataGridView)(e, "grid_productos")
        productos.CurrentCell = productos.Rows(0).Cells("codigo")
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(productos, {New DataGridViewCellEventArgs(0, 0)})
        Dim cantidad = Ctl(Of TextBox)(e, "txt_cantidadetiquetas")
        cantidad.Text = "2"
        ' Setting the text alone does not commit the quantity, so the Enter key is raised through
        ' the protected OnKeyDown.
        GetType(TextBox).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cantidad, {New KeyEventArgs(Keys.Enter)})
        Pulsar(Ctl(Of Button)(e, "Button2"))

        Dim t = Informe(antes)
        Assert.Equal("Etiquetas.r01270.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        ' A quantity of 2 yields two label rows for the one product.
        Assert.Equal(2, t.Rows.Count)
        ' The code column is wrapped in asterisks, *CH10*. The shop name and currency symbol come
        ' from the Opciones row added by OpcionesDeEstadisticas.
        Assert.Equal({"*CH10*", "Champu", "Peluqueria", "EUR"}, {t.Rows(0)("Texto1"), t.Rows(0)("Texto2"), t.Rows(0)("Texto20"), t.Rows(0)("Texto21")})
        ' The label price is 4.95 from detalle_precio, not the product's own 5.5, and it is
        ' compared to three decimal places.
        Assert.Equal(4.95, CDbl(t.Rows(1)("Numerico1")), 3)
    End Sub
    ' El aviso de copia se pinta con la paleta del equipo que fijó el menú de listados generales; Aceptar lo cierra.
    <Fact>
    Public Sub AvisoCopia_SePintaConLaPaletaDelEquipoDelMenuYAceptarLoCierra()
        ' ConteoCol 2 for the form name 'D1P1' points at palette Id 2, which holds the two colours
        ' expected below.
        Ejecutar("INSERT INTO Paleta (Id, padre_rgb, col_barras_rgb) VALUES (2, '10;20;30', '40;50;60')",
                 "INSERT INTO ConteoColFormulario (nombre_formulario, ConteoCol) VALUES ('D1P1', 2)")
        ' Only building the general listings menu is needed for the notice to pick up this
        ' palette; the menu is never shown.
        Dim menu As New frmListadosGenerales(cn, "D1", "P1", New Redimensionar(cn, "D1", "P1"), "Castellano")
        Dim f As New frmAvisoCopia()
        f.Show()

        ' col_barras_rgb '40;50;60' becomes the notice's background and padre_rgb '10;20;30'
        ' becomes Panel1's background.
        Assert.Equal({Drawing.Color.FromArgb(40, 50, 60), Drawing.Color.FromArgb(10, 20, 30)}, {f.BackColor, Ctl(Of Panel)(f, "Panel1").BackColor})
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
    <Fact>
    Public Sub ComprobarFacturas_ListaSoloLasQueNoCuadranConSusLineas()
        ' Invoice 1 matches its line at 12.1, so it is not listed.
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido, total, impuesto) VALUES (1, #03/05/2024#, True, 12.1, 2.1)",
                 "INSERT INTO detalle_factura (num_factura, precio, impuesto, descuento, recargo, borrar) VALUES (1, 12.1, 2.1, 0, 0, False)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido, total, impuesto) VALUES (2, #03/06/2024#, True, 30, 5.2)",
                 "INSERT INTO detalle_factura (num_factura, precio, impuesto, descuento, recargo, borrar) VALUES (2, 20, 3.47, 0, 0, False)",
                 "INSERT INTO detalle_factura (num_factura, precio, impuesto, descuento, recargo, borrar) VALUES (2, 50, 8.68, 0, 0, True)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, impuestoincluido, total, impuesto) VALUES (3, #04/06/2024#, True, 99, 0)",
                 "INSERT INTO detalle_factura (num_factura, precio, impuesto, descuento, recargo, borrar) VALUES (3, 1, 0, 0, 0, False)")

        Dim f = frmCombrobarDiferenciasFactura.Instance(cn, "D1", "P1", "Castellano", #3/1/2024#, #3/31/2024#)
        f.Show()

        ' The new-row placeholder at the foot of an editable grid is skipped so only real invoices
        ' are counted.
        Dim filas = Ctl(Of DataGridView)(f, "gridDetalles").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
        Assert.Equal({"2"}, filas.Select(Function(r) CStr(r.Cells("numfactura").Value)))
        ' The listed row compares the line sum, 20, with the header total, 30.
        Assert.Equal({20D, 30D}, {CDec(filas(0).Cells("total").Value), CDec(filas(0).Cells("total_cab").Value)})
    End Sub
    ' Cerrado con la X, Instance da otro formulario, y no el ya desechado.
    <Fact>
    Public Sub ComprobarFacturas_CerradoInstanceDaOtroQueSeMuestra()
        Dim f = frmCombrobarDiferenciasFactura.Instance(cn, "D1", "P1", "Castellano", #3/1/2024#, #3/31/2024#)
        f.Show()
        f.Close()
        ' After Close the form is disposed. Instance must notice this and build a new form instead
        ' of returning the disposed one.
        Dim g = frmCombrobarDiferenciasFactura.Instance(cn, "D1", "P1", "Castellano", #3/1/2024#, #3/31/2024#)
        Assert.False(g.IsDisposed)
        g.Show()
        g.Close()
    End Sub
    ' El menú de listados que abre 004 (frmOpciones): cerrado con la X, Instance da otro menú.
    <Fact>
    Public Sub Opciones_CerradoInstanceDaOtroMenuQueSeMuestra()
        Dim f = frmOpciones.Instance(cn, "D1", "P1", "Castellano")
        f.Show()
        f.Close()
        ' As with the invoice check, Instance must return a new, undisposed menu once the previous
        ' one has been closed.
        Dim g = frmOpciones.Instance(cn, "D1", "P1", "Castellano")
        Assert.False(g.IsDisposed)
        g.Show()
        g.Close()
    End Sub
    <Fact>
    Public Sub Menu_HistoricoDeClienteBuscaElClienteEntreLosQueNoEstanBorrados()
        ' These columns are added so that clients can be inserted with Borrar; the other added
        ' columns are left empty.
        Ejecutar("ALTER TABLE clientes ADD COLUMN movil TEXT", "ALTER TABLE clientes ADD COLUMN poblacion TEXT",
                 "ALTER TABLE clientes ADD COLUMN provincia TEXT", "ALTER TABLE clientes ADD COLUMN E_Mail TEXT", "ALTER TABLE clientes ADD COLUMN codigo_postal TEXT",
                 "ALTER TABLE clientes ADD COLUMN Borrar BOOLEAN",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos, Telefono, Borrar) VALUES (1, 'Anabel', 'Ruiz', '600111222', False)",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos, Telefono, Borrar) VALUES (2, 'Andres', 'Gil', '600333444', False)",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos, Telefono, Borrar) VALUES (3, 'Anabel', 'Sanz', '600555666', True)")
        Dim f = Menu()
        ' The search results are captured into this variable from inside the Idle handler, so they
        ' can be asserted after Usar returns.
        Dim encontrados As List(Of String) = Nothing

        Usar(Sub() Ctl(Of Button)(f, "cmdHistXClientes").PerformClick(),
             Sub(d)
                 Dim periodo = Fechas(#3/1/2024#, #3/31/2024#)
                 Dim buscar As EventHandler = Nothing
                 ' The handler is registered before the dates are accepted, so it is already
                 ' listening when the client search form opens. It returns early on idle ticks
                 ' before that form exists.
                 buscar = Sub()
                              Dim b = Application.OpenForms.OfType(Of frmBuscarCliente)().FirstOrDefault()
                              If b Is Nothing Then Return
                              ' The handler unhooks itself on the first tick that finds the search
                              ' form, so the typing and closing happen only once.
                              RemoveHandler Application.Idle, buscar
                              Ctl(Of TextBox)(b, "txtNombre").Text = "Anab"
                              encontrados = Ctl(Of DataGridView)(b, "grid_Clientes").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("nomCli").Value)).ToList()
                              Ctl(Of Button)(b, "btnSalir").PerformClick()
                          End Sub
                 AddHandler Application.Idle, buscar
                 periodo(d)
             End Sub)

        ' "Anab" matches both Anabel clients and not Andres. Anabel Sanz is marked Borrar, leaving
        ' only Anabel Ruiz.
        Assert.Equal({"Anabel Ruiz"}, encontrados)
    End Sub
    <Fact>
    Public Sub Menu_ReimpresionMandaElTicketLaFacturaYElAbonoElegidosALaImpresora()
        Ejecutar("INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')", "INSERT INTO clientes (Codigo, Nombre, Apellidos) VALUES (1, 'Ana', 'Ruiz')",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, total, descuento, recargo, impuesto, impuestoincluido) VALUES (7, #03/05/2024#, 1, 1, 20, 0, 0, 3.5, True)",
                 "INSERT INTO cabecera_abono (numero, fechaventa, cliente, pago, total, descuento, recargo, impuesto, impuestoincluido) VALUES (3, #03/06/2024#, 0, 1, 10, 0, 0, 1.7, True)")
        Dim f = Menu()
        ' The printout counts are taken before the dialog runs, so Skip leaves only the entries
        ' written by this test.
        Dim tickets = Ticket.Imprimir.Impresos.Count, facturas = Ticket.ImprimirFactura.Impresos.Count
        Dim listadas As List(Of String) = Nothing

        Usar(Sub() Ctl(Of Button)(f, "cmdReImpresion").PerformClick(),
             Sub(d)
                 ' Only invoice 7 belongs to client 1, Ana Ruiz. The list is read as soon as the
                 ' dialog opens, before any printing.
                 listadas = Ctl(Of DataGridView)(d, "grid_ventas").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("nomcliente").Value)).ToList()
                 Ctl(Of TextBox)(d, "txtNumFactura").Text = "7"
                 Ctl(Of RadioButton)(d, "Rb_a4").Checked = True
                 Ctl(Of Button)(d, "CmdAceptar").PerformClick()
                 ' Button3 changes the document type: the following number 3 is expected in the
                 ' printouts as the abono 3, still with the A4 size.
                 Ctl(Of Button)(d, "Button3").PerformClick()
                 Ctl(Of TextBox)(d, "txtNumFactura").Text = "3"
                 Ctl(Of Button)(d, "CmdAceptar").PerformClick()
                 Ctl(Of Button)(d, "cmd_salir").PerformClick()
             End Sub)

        Assert.Equal({"Ana Ruiz"}, listadas)
        ' Each reprint also sends a ticket, one for invoice 7 and one for abono 3, in that order.
        Assert.Equal({"Ticket" & vbTab & "7" & vbTab, "Ticket" & vbTab & "3" & vbTab}, Ticket.Imprimir.Impresos.Skip(tickets))
        ' The invoice entry carries no size, while the abono entry ends with A4.
        Assert.Equal({"Factura" & vbTab & "7", "Abono" & vbTab & "3" & vbTab & "A4"}, Ticket.ImprimirFactura.Impresos.Skip(facturas))
    End Sub
    ' Con boletas (Chile): la boleta con el impuesto incluido se lista por su total; tras ver los abonos y las boletas y
    ' volver a las facturas, el 7 se imprime como factura (no como el abono 7) y en A5, el tamaño elegido después del A4.
    <Fact>
    Public Sub Menu_ReimpresionTrasAbonosYBoletasImprimeLaFacturaEnElTamanoElegido()
        ' The abono and the invoice share the number 7, so the expected "FacturaA5" entry shows
        ' the dialog went back to invoices before printing.
        Ejecutar("INSERT INTO ConfiguracionRegional (nombre) VALUES ('Chile')", "INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, total, descuento, recargo, impuesto, impuestoincluido) VALUES (7, #03/05/2024#, 0, 1, 20, 0, 0, 3.5, True)",
                 "INSERT INTO cabecera_abono (numero, fechaventa, cliente, pago, total, descuento, recargo, impuesto, impuestoincluido) VALUES (7, #03/06/2024#, 0, 1, 10, 0, 0, 1.7, True)",
                 "INSERT INTO cabecera_boleta (numero, fechaventa, cliente, pago, total, descuento, recargo, impuesto, impuestoincluido) VALUES (4, #03/05/2024#, 0, 1, 10, 0, 0, 1.9, True)")
        Dim f = Menu()
        Dim facturas = Ticket.ImprimirFactura.Impresos.Count
        Dim boletas As List(Of Double) = Nothing

        Usar(Sub() Ctl(Of Button)(f, "cmdReImpresion").PerformClick(),
             Sub(d)
                 Ctl(Of RadioButton)(d, "Rb_a4").Checked = True
                 ' A5 is checked after A4, so the size that reaches the printout is the last one
                 ' chosen.
                 Ctl(Of RadioButton)(d, "rb_a5").Checked = True
                 Ctl(Of Button)(d, "Button3").PerformClick()
                 Ctl(Of Button)(d, "btVerBoletas").PerformClick()
                 boletas = Ctl(Of DataGridView)(d, "grid_ventas").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CDbl(r.Cells("total").Value)).ToList()
                 Ctl(Of Button)(d, "btnVerFacturas").PerformClick()
                 Ctl(Of TextBox)(d, "txtNumFactura").Text = "7"
                 Ctl(Of Button)(d, "CmdAceptar").PerformClick()
                 Ctl(Of Button)(d, "cmd_salir").PerformClick()
             End Sub)

        ' The single boleta is listed with its total of 10.
        Assert.Equal({10.0}, boletas)
        Assert.Equal({"FacturaA5" & vbTab & "7"}, Ticket.ImprimirFactura.Impresos.Skip(facturas))
    End Sub
    ''' <summary>Una base con dos días de ventas de marzo (y una de abril), tres clientes y tres productos.</summary>
    Private Sub DosDiasDeVentasYTresClientes()
        ' Laca is sold only on 2 April. This lets the unsold-products test check that a sale
        ' outside the period does not count.
        Ejecutar("INSERT INTO clientes (Codigo, Nombre, Apellidos, Telefono) VALUES (1, 'Ana', 'Ruiz', '600111222')",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos, Telefono) VALUES (2, 'Luis', 'Gil', '600333444')",
                 "INSERT INTO clientes (Codigo, Nombre, Apellidos, Telefono) VALUES (3, 'Eva', 'Sanz', '600555666')",
                 "INSERT INTO Productos (Codigo, Descripcion, Precio) VALUES (10, 'Champu', 5)",
                 "INSERT INTO Productos (Codigo, Descripcion, Precio) VALUES (11, 'Tinte', 9)",
                 "INSERT INTO Productos (Codigo, Descripcion, Precio) VALUES (12, 'Laca', 4)",
                 "INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, total, impuestoincluido, impuesto, descuento, recargo) VALUES (1, #03/05/2024#, 1, 1, 10, True, 1.7, 0, 0)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, tipo_venta) VALUES (1, 10, 'Champu', 2, 10, 1.7, 'P')",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, total, impuestoincluido, impuesto, descuento, recargo) VALUES (2, #03/06/2024#, 2, 1, 9, True, 1.6, 0, 0)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, tipo_venta) VALUES (2, 11, 'Tinte', 1, 9, 1.6, 'P')",
                 "INSERT INTO cabecera_factura (numero, fechaventa, cliente, pago, total, impuestoincluido, impuesto, descuento, recargo) VALUES (3, #04/02/2024#, 3, 1, 4, True, 0.7, 0, 0)",
                 "INSERT INTO detalle_factura (num_factura, codigo, producto, unidades, precio, impuesto, tipo_venta) VALUES (3, 12, 'Laca', 1, 4, 0.7, 'P')")
    End Sub

    ' Los listados generales son consultas de Generales: Clientes lista los clientes de la base, por nombre.
    <Fact>
    Public Sub Menu_ClientesListaLosTresClientes()
        DosDiasDeVentasYTresClientes()
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Ctl(Of Button)(f, "cmdGenClientes").PerformClick()

        Dim t = Informe(antes)
        Assert.Equal("Listados_Principal.GenClientes.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        ' The rows come sorted by first name (Ana, Eva, Luis), each joined with its phone and the
        ' listing title in Texto30.
        Assert.Equal({"Ana Ruiz 600111222 Clientes", "Eva Sanz 600555666 Clientes", "Luis Gil 600333444 Clientes"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) r("Texto1") & " " & r("Texto2") & " " & r("Texto3") & " " & r("Texto30")))
        ' The client codes follow the same order as the names, so Eva's 3 comes before Luis's 2.
        Assert.Equal({1L, 3L, 2L}, t.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("Entero1"))))
    End Sub

    ' Reimpresión de cierres: los cierres de caja del periodo (Ventas de esta parte), con lo que descuadran.
    <Fact>
    Public Sub Menu_ReimpresionDeCierresListaLosCierresDelPeriodo()
        ' The March closing counts 500 plus 200 by card against 650 in the till. The April closing
        ' falls outside the period.
        Ejecutar("INSERT INTO cierre_caja (fecha, hora, numcierrecaja, nom_empleado, recuento, tarjeta, caja) VALUES (#03/05/2024#, #03/05/2024 21:30:00#, 7, 'Ana', 500, 200, 650)",
                 "INSERT INTO cierre_caja (fecha, hora, numcierrecaja, nom_empleado, recuento, tarjeta, caja) VALUES (#04/05/2024#, #04/05/2024 21:00:00#, 8, 'Luis', 100, 0, 100)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdReimpCierres").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Dim t = Informe(antes)
        Assert.Equal("Listados_Principal.cierredecaja2.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"7 Ana"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Texto4") & " " & r("Texto3")))
        ' The expected 50 is 500 + 200 − 650 from the March closing.
        Assert.Equal(50.0, CDbl(t.Rows(0)("Doble1")))
    End Sub

    ' Ventas por temporadas (030) desde el menú: las ventas del periodo con la temporada de su artículo.
    <Fact>
    Public Sub Menu_VentasPorTemporadasListaLasVentasDelPeriodo()
        ' Two movements of type 13 for item 1 fall on 5 March and 5 April. Only March has a
        ' matching Ventas row, and article 1 belongs to season 2, Verano.
        Ejecutar("INSERT INTO movimientosTpv (Fecha, tipo, item, id_articulo, id_proveedor, Kilos) VALUES (#03/05/2024#, 13, 1, 'A1', 'P1', 0)",
                 "INSERT INTO movimientosTpv (Fecha, tipo, item, id_articulo, id_proveedor, Kilos) VALUES (#04/05/2024#, 13, 1, 'A1', 'P1', 0)",
                 "INSERT INTO Ventas (item, precio, Kilos, cantidad, iva, recargo, descripcion, fecha, id_concepto) VALUES (1, 50, 0, 1, 0, 0, 'Camisa', #03/05/2024#, '13')",
                 "INSERT INTO ARTICULOS (IDARTICULO, Cod_Temporada, Cod_Coleccion) VALUES (1, 2, 'C1')",
                 "INSERT INTO Temporadas (Codigo, Temporada) VALUES (2, 'Verano')")
        Dim f = Menu()
        ' Los visores de 030 se abren si la tabla informes tiene filas (HayDatos de 026): las de un listado anterior.
        Using inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(Application.StartupPath, "Informes.accdb"))
            ' Informes.accdb is opened only after Menu(), since the constructor deleted it and
            ' opening the menu is what makes it available again.
            inf.Open()
            Call New OleDb.OleDbCommand("INSERT INTO informes (Texto1) VALUES ('anterior')", inf).ExecuteNonQuery()
        End Using
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXTemporadas").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        ' This report is read from its "listadosVentas" data source rather than through Informe,
        ' which looks for "DataSet1".
        Dim ventas = CType(ReportViewer.Mostrados.Last().DataSources.First(Function(d) d.Name = "listadosVentas").Value, DataTable)
        ' Distinct collapses rows that repeat the same text. The result must be just the March
        ' sale, with its season and its date written day first.
        Assert.Equal({"DEV. Camisa Verano 05/03/2024"}, ventas.Rows.Cast(Of DataRow).Select(Function(r) r("descripcion") & " " & r("temporada") & " " & CDate(r("fecha")).ToString("dd/MM/yyyy")).Distinct())
    End Sub

    ' El menú de stock (el que abre 047): los productos sin ventas en el periodo, aunque se vendan fuera de él.
    <Fact>
    Public Sub ListadosStock_ProductosNoVendidosEnElPeriodo()
        DosDiasDeVentasYTresClientes()
        Dim f = frmListadosStock.Instance(cn, "D1", "P1", New Redimensionar(cn, "D1", "P1"), "ESPAÑOL")
        f.Show()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdProductosNoVendidos").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Dim t = Informe(antes)
        ' Champu and Tinte were sold in March and are left out. Laca was sold only in April and is
        ' the one listed, with its price of 4.
        Assert.Equal({"Laca Productos no vendidos"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Texto1") & " " & r("Texto30")))
        Assert.Equal(4.0, CDbl(t.Rows(0)("Numerico1")))
    End Sub

    ' Facturas modificadas (Ventas de esta parte): las incidencias de facturas y de tickets del periodo.
    <Fact>
    Public Sub Menu_FacturasModificadasListaLasIncidenciasDeFacturasYTicketsDelPeriodo()
        ' Code 102 entries are expected under "Facturas" and code 100 under "Tickets". The third
        ' incidence, on 5 April, is outside the period.
        Ejecutar("INSERT INTO Incidencias (Fecha, Hora, cod_incidencia, TextoLibreIncidencia, codtabla, dato1_anterior, dato1_nuevo) VALUES (#03/05/2024#, '10:15', 102, 'Precio', 7, 10, 12)",
                 "INSERT INTO Incidencias (Fecha, Hora, cod_incidencia, TextoLibreIncidencia, codtabla, dato1_anterior, dato1_nuevo) VALUES (#03/06/2024#, '18:40', 100, 'Forma de pago', 8, 5, 4)",
                 "INSERT INTO Incidencias (Fecha, Hora, cod_incidencia, TextoLibreIncidencia, codtabla, dato1_anterior, dato1_nuevo) VALUES (#04/05/2024#, '09:00', 102, 'Fuera', 9, 1, 2)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdModFacturas").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Dim t = Informe(antes)
        ' Each row joins the section title, time, free text, codtabla and the old and new values.
        Assert.Equal({"Facturas 10:15 Precio 7 10 12", "Tickets 18:40 Forma de pago 8 5 4"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("Texto20"), r("Texto11"), r("Texto12"), r("Numerico10"), r("Numerico2"), r("Numerico4"))))
    End Sub

    ' Ventas por horas (el gráfico de horas de esta parte): el total de las ventas del periodo en la hora de cada una.
    <Fact>
    Public Sub Menu_VentasPorHorasSumaLasVentasDelPeriodoEnSuHora()
        ' Sales at 10:20 (10) and 10:45 (9) share the 10:00 hour, and 17:05 (6) goes to 17:00. The
        ' April sale is outside the period.
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, total, hora) VALUES (1, #03/05/2024#, 10, #03/05/2024 10:20:00#)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, total, hora) VALUES (2, #03/06/2024#, 9, #03/06/2024 10:45:00#)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, total, hora) VALUES (3, #03/06/2024#, 6, #03/06/2024 17:05:00#)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, total, hora) VALUES (4, #04/02/2024#, 4, #04/02/2024 10:00:00#)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXHoras").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Dim t = Informe(antes)
        ' Hours without sales are present as zero rows and are filtered out, leaving 10 + 9 = 19
        ' at 10:00 and 6 at 17:00.
        Assert.Equal({"10:00 19", "17:00 6"}, t.Rows.Cast(Of DataRow).Where(Function(r) CDbl(r("Numerico2")) <> 0).Select(Function(r) r("Texto4") & " " & CDbl(r("Numerico2"))))
    End Sub

    ' Una venta antes de las diez va a la hora de dos cifras de su fila en blanco ("09:00"), no a otra "9:00".
    <Fact>
    Public Sub Menu_VentasPorHorasUnaVentaAntesDeLasDiezVaASuHora()
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, total, hora) VALUES (1, #03/05/2024#, 8, #03/05/2024 09:30:00#)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXHoras").PerformClick(), Fechas(#3/1/2024#, #3/31/2024#))

        Dim t = Informe(antes)
        ' TrimStart would also catch a "9:00" label. Expecting exactly the zero row and the 8 row,
        ' both labelled "09:00", proves the sale landed on the two-digit label.
        Assert.Equal({"09:00 0", "09:00 8"}, t.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("Texto4")).TrimStart("0"c) = "9:00").Select(Function(r) r("Texto4") & " " & CDbl(r("Numerico2"))))
    End Sub

    ' Ocupación por horas de 031 (la de su menú de estadísticas): facturas de dos días y un abono el primero; el abono se
    ' resta sólo del total de su día.
    <Fact>
    Public Sub OcupacionXHoras_RestaCadaAbonoSoloDeSuDia()
        ' Invoice 1 (50) and abono 1 (20) are on 5 March, and invoice 2 (30) is on 6 March.
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, hora, total) VALUES (1, #03/05/2024#, #03/05/2024 10:00:00#, 50)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, hora, total) VALUES (2, #03/06/2024#, #03/06/2024 11:00:00#, 30)",
                 "INSERT INTO cabecera_abono (numero, fechaventa, hora, total, pago, caracteristicaventa, FacturaPeruChile) VALUES (1, #03/05/2024#, #03/05/2024 12:00:00#, 20, 0, 'DV', false)")
        Dim bd As New UtilidadesNet.ConexionNet(cn)

        ' The occupancy listing is built by calling Ventas directly, without any form, and its
        ' rows are then read back from the informes table of the same connection.
        Call New Ventas(bd, bd, New UtilidadesNet.ColorearNet(cn, "D1", "P1", "Listados"), New UtilidadesNet.RedimensionarNet(cn, "D1", "P1"), "ESPAÑOL", "", False).CrearListadoOcupacionXHoras(#3/1/2024#, #3/31/2024#, False, "")

        Dim t As New DataTable
        Call New OleDb.OleDbDataAdapter("SELECT fecha3, numerico1 FROM informes", cn).Fill(t)
        ' 5 March gives 50 − 20 = 30 and 6 March keeps its 30. Sorting the text makes the
        ' comparison independent of row order.
        Assert.Equal({"05/03 30", "06/03 30"}, t.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("fecha3")).ToString("dd/MM") & " " & CDbl(r("numerico1"))).OrderBy(Function(x) x))
    End Sub
End Class
