Imports System.Windows.Forms
Imports ListasPrecios

Public Class ListasPreciosTests
    Inherits PruebaConBaseDatos

    ' La pantalla como la abre el inicio.
    Private Function Abrir() As frmPrincipal
        Dim f = frmPrincipal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "ES")
        f.Show()
        ' Pumping the message queue lets the form's load-time work run, so the grids are filled
        ' before the test reads them.
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub ListaLasPromocionesConSusProductos()
        ' The three rows share idDescuento 7, two with an IdRef and one with NULL, so the grid
        ' should show one row per promotion, where nProd counts the non-null IdRef values: 7 gives
        ' 2 and 9 gives 1.
        Ejecutar("INSERT INTO Descuentos (idDescuento, nombre, FechaDesde, FechaHasta, IdRef) VALUES (7, 'Verano', #06/01/2024#, #08/31/2024#, 10)",
                 "INSERT INTO Descuentos (idDescuento, nombre, FechaDesde, FechaHasta, IdRef) VALUES (7, 'Verano', #06/01/2024#, #08/31/2024#, 11)",
                 "INSERT INTO Descuentos (idDescuento, nombre, FechaDesde, FechaHasta, IdRef) VALUES (7, 'Verano', #06/01/2024#, #08/31/2024#, NULL)",
                 "INSERT INTO Descuentos (idDescuento, nombre, FechaDesde, FechaHasta, IdRef) VALUES (9, 'Invierno', #12/01/2024#, #02/28/2025#, 12)")
        Dim f = Abrir()
        Dim rejilla = Ctl(Of DataGridView)(f, "gridPromosDescuentos")

        ' Sorting by identificador keeps the assertions independent of the order the form loads
        ' rows in, so index 0 is promotion 7 and index 1 is promotion 9.
        Dim filas = rejilla.Rows.Cast(Of DataGridViewRow)().OrderBy(Function(r) CInt(r.Cells("identificador").Value)).ToList()
        Assert.Equal(2, filas.Count)
        Assert.Equal("Verano", filas(0).Cells("nombrePromo").Value)
        ' The Access literal #06/01/2024# is month/day, so June 1 is expected back in day/month
        ' form as 01/06/2024.
        Assert.Equal("01/06/2024", filas(0).Cells("Desde").Value)
        Assert.Equal("31/08/2024", filas(0).Cells("Hasta").Value)
        Assert.Equal(2, CInt(filas(0).Cells("nProd").Value))
        Assert.Equal(1, CInt(filas(1).Cells("nProd").Value))

        ' Modificar y eliminar aparecen al elegir una promoción.
        Assert.False(Ctl(Of Button)(f, "cmdEliminar").Visible)
        ' OnCellClick is protected, so it is reached by reflection. The arguments click column 0
        ' of grid row 1, which is a row index in the grid, not in the sorted list.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rejilla, {New DataGridViewCellEventArgs(0, 1)})
        Assert.True(Ctl(Of Button)(f, "cmdEliminar").Visible)
        Assert.True(Ctl(Of Button)(f, "cmdModificar").Visible)
    End Sub

    <Fact>
    Public Sub UnaSolaVentanaHastaQueSeSale()
        Dim f = Abrir()
        ' A second open while the window is still up returns the same instance; after cmd_Salir a
        ' new one is created.
        Assert.Same(f, Abrir())

        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        Assert.NotSame(f, Abrir())
    End Sub
    ''' <summary>
    ''' GetMethod is asked for the overload whose single parameter has exactly type T. If none
    ''' matches, it returns Nothing and Invoke throws.
    ''' </summary>
    Private Shared Sub Pulsar(Of T)(control As Control, metodo As String, argumentos As T)
        control.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(T)}, Nothing).Invoke(control, {argumentos})
    End Sub

    ' Nueva: se nombra la tarifa, se busca un artículo por su nombre, se le pone precio y se acepta. La tarifa sale en la
    ' lista, con su cabecera en Descuentos (desde hoy, 30 días) y su producto y precio en Condiciones.
    <Fact>
    Public Sub NuevaTarifa_ConUnProductoYSuPrecio()
        Ejecutar("INSERT INTO Articulos (cd_pro, de_pro, pv_pro, co_tip) VALUES ('10', 'Agua', 1.5, 1)",
                 "INSERT INTO Articulos (cd_pro, de_pro, pv_pro, co_tip) VALUES ('11', 'Pan', 2, 1)")
        Dim f = Abrir()
        Usar(Sub() Ctl(Of Button)(f, "cmdNueva").PerformClick(),
             Sub(d)
                 Ctl(Of TextBox)(d, "txtNomTarifa").Text = "Otoño"
                 Ctl(Of Button)(d, "cmdAceptarNombre").PerformClick()
                 Dim buscar = Ctl(Of TextBox)(d, "ct_buscar_c"), productos = Ctl(Of DataGridView)(d, "gridProductos")
                 buscar.Text = "Agu"
                 ' ChrW(Keys.Enter) is character 13, the key that makes the search box run its
                 ' query.
                 Pulsar(buscar, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                 Assert.Equal({"Agua"}, productos.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("de_pro").Value))
                 Pulsar(productos, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
                 Ctl(Of TextBox)(d, "txtNuevoPrecio").Text = "1"
                 Ctl(Of Button)(d, "cmdAceptarProducto").PerformClick()
                 Dim elegido = Ctl(Of DataGridView)(d, "gridSeleccionados").Rows(0)
                 Assert.Equal({"10", "Agua", "1"}, {elegido.Cells("codCliSeleccionado").Value, elegido.Cells("nombreSeleccionado").Value, elegido.Cells("precioSeleccionado").Value})
                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
             End Sub)

        Dim tarifa = Ctl(Of DataGridView)(f, "gridPromosDescuentos").Rows(0)
        ' The new list is expected to get identificador 1, start today and end 30 days later, all
        ' shown as dd/MM/yyyy text.
        Assert.Equal({"1", "Otoño", Date.Today.ToString("dd/MM/yyyy"), Date.Today.AddDays(30).ToString("dd/MM/yyyy")},
                     {"identificador", "nombrePromo", "Desde", "Hasta"}.Select(Function(c) tarifa.Cells(c).Value.ToString()))
        ' Access & joins the values into one string, so "1 10 10" means list 1, product 10 and
        ' code 10.
        Assert.Equal("1 10 10", Leer("SELECT idDescuento & ' ' & IdProducto & ' ' & Codigo FROM Condiciones"))
        Assert.Equal(1.0, CDbl(Leer("SELECT Precio FROM Condiciones")))
    End Sub

    ' Con un módulo de venta online, la búsqueda añade tras los artículos hallados los que tienen referencia web,
    ' con su código web.
    <Fact>
    Public Sub NuevaTarifa_ConVentaOnlineLaBusquedaAñadeLosArticulosWeb()
        Ejecutar("INSERT INTO Articulos (cd_pro, de_pro, pv_pro, co_tip, CODARTICULO) VALUES ('10', 'Agua', 1.5, 1, 'W10')",
                 "INSERT INTO Articulos (cd_pro, de_pro, pv_pro, co_tip) VALUES ('11', 'Aguacate', 2, 1)")
        Dim f = Abrir()
        Usar(Sub() Ctl(Of Button)(f, "cmdNueva").PerformClick(),
             Sub(d)
                 ' The private modulos_activos list is reached by reflection. VentaOn1 is added
                 ' before searching, so the search takes the online-sale branch.
                 CType(GetType(frmAltaTarifa).GetField("modulos_activos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), List(Of String)).Add("VentaOn1")
                 Dim buscar = Ctl(Of TextBox)(d, "ct_buscar_c")
                 buscar.Text = "Agu"
                 Pulsar(buscar, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                 Dim productos = Ctl(Of DataGridView)(d, "gridProductos").Rows.Cast(Of DataGridViewRow)()
                 ' Only Agua has a CODARTICULO, so a single extra row follows the two matches.
                 ' That row carries 10 in de_pro and W10 in cd_pro.
                 Assert.Equal({"Agua", "Aguacate", "10"}, productos.Select(Function(r) r.Cells("de_pro").Value))
                 Assert.Equal("W10", productos.Last().Cells("cd_pro").Value)
                 d.Close()
             End Sub)
    End Sub

    ' La ventana ve las teclas antes que sus campos: una letra llega al campo, las flechas no.
    <Fact>
    Public Sub NuevaTarifa_SeEscribeEnSusCampos()
        Dim f = Abrir()
        Dim letra As New KeyEventArgs(Keys.A), flecha As New KeyEventArgs(Keys.Down)
        Usar(Sub() Ctl(Of Button)(f, "cmdNueva").PerformClick(),
             Sub(d)
                 ' Both keys go to the dialog's own OnKeyDown. The form is expected to set
                 ' SuppressKeyPress only for the arrow.
                 Pulsar(d, "OnKeyDown", letra)
                 Pulsar(d, "OnKeyDown", flecha)
                 d.Close()
             End Sub)

        ' The event-args objects outlive the dialog, so the flags set during key handling are
        ' checked after it has closed.
        Assert.False(letra.SuppressKeyPress)
        Assert.True(flecha.SuppressKeyPress)
    End Sub
End Class
