' Tests for the Buscar search forms, run against a database seeded with three clients and two
' payment methods. Each test passes Usar a function that opens a form through Buscar(cn) and a
' routine that drives that form. It then checks the value the form returns, along with the row or
' item counts collected while the form was open. Controls are reached by name through Ctl, so
' renaming a control in a form breaks these tests.
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

Public Class BuscarTests
    Inherits PruebaConBaseDatos

    Public Sub New()
        ' The seed rows serve every test. The first client test expects exactly these three rows,
        ' and the payment-method test expects only "Tarjeta" to match "TAR".
        Ejecutar("INSERT INTO CLIENTES (Codigo, Nombre, Apellido, Ruc, Telefono, Direccion) VALUES (1, 'Ana', 'Pérez', 'R1', '111', 'Calle 1')",
                 "INSERT INTO CLIENTES (Codigo, Nombre, Apellido, Ruc, Telefono, Direccion) VALUES (2, 'Luis', 'Gómez', 'R2', '222', 'Calle 2')",
                 "INSERT INTO CLIENTES (Codigo, Nombre, Apellido, Ruc, Telefono, Direccion) VALUES (3, 'Marta', 'Ruiz', 'R3', '333', 'Calle 3')",
                 "INSERT INTO FORMA_PAGO (id, Nombre) VALUES (1, 'Efectivo')",
                 "INSERT INTO FORMA_PAGO (id, Nombre) VALUES (2, 'Tarjeta')")
    End Sub

    Private Shared Sub DobleClic(grid As DataGridView, fila As Integer)
        ' OnCellDoubleClick is protected, so it is reached by reflection to raise CellDoubleClick
        ' as a user double-click would, on column 0 of the given row.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(grid, {New DataGridViewCellEventArgs(0, fila)})
    End Sub

    <Fact>
    Public Sub Clientes_BuscaPorNombreYDevuelveElElegido()
        Dim filas As New List(Of Integer)
        ' A case-insensitive partial name search narrows the grid from all 3 clients to 1. The
        ' double-click returns the chosen client's fields joined by underscores in column order,
        ' e.g. "2_Luis_Gómez_R2_222_Calle 2".
        Dim r = Usar(Function() New Buscar.Clientes().Buscar(cn),
                     Sub(f)
                         Dim grid = Ctl(Of DataGridView)(f, "grid_resultado")
                         filas.Add(grid.Rows.Count)
                         Ctl(Of TextBox)(f, "txtNombre").Text = "lui"
                         Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                         filas.Add(grid.Rows.Count)
                         DobleClic(grid, 0)
                     End Sub)
        Assert.Equal({3, 1}, filas)
        Assert.Equal("2_Luis_Gómez_R2_222_Calle 2", r)
    End Sub

    <Fact>
    Public Sub FormasPago_TecladoEnPantallaBuscaYSalirDevuelveNinguno()
        Dim r = Usar(Function() New Buscar.FormasPago().Buscar(cn),
                     Sub(f)
                         Ctl(Of TextBox)(f, "txtNomFormaPago").Text = "T"
                         ' The key buttons are named by character code: 65 and 82 type "A" and
                         ' "R", 8 deletes the last character and 13 runs the search. So "T"
                         ' becomes "TARR", then "TAR", and 1 row remains.
                         For Each tecla In {"bt_letra65", "bt_letra82", "bt_letra82", "bt_letra8", "bt_letra13"}
                             Ctl(Of Button)(f, tecla).PerformClick()
                         Next
                         Assert.Equal("TAR", Ctl(Of TextBox)(f, "txtNomFormaPago").Text)
                         Dim grid = Ctl(Of DataGridView)(f, "grid_resultado")
                         Assert.Equal(1, grid.Rows.Count)
                         Assert.Equal("Tarjeta", grid.Rows(0).Cells(1).Value)
                         ' Leaving through cmd_Salir returns "NINGUNO", not an empty string.
                         Ctl(Of Button)(f, "cmd_Salir").PerformClick()
                     End Sub)
        Assert.Equal("NINGUNO", r)
    End Sub

    <Fact>
    Public Sub Productos_LlenaLasListasDeSusFiltrosConUnaPrimeraFilaVacia()
        ' One row per filter table, so each combo should hold 2 items: an empty first item and the
        ' seeded value.
        Ejecutar("INSERT INTO Secciones (Codigo, NombreSeccion) VALUES (5, 'Bebidas')",
                 "INSERT INTO Proveedores (CodProveedor, RazonSocial) VALUES (7, 'Distribuciones')",
                 "INSERT INTO TipoIVA (Tipo) VALUES (21)")
        Dim listas As New List(Of String)
        Dim r = Usar(Function() New Buscar.Productos().Buscar(cn),
                     Sub(f)
                         For Each nombre In {"txtSecProd", "txtProvProd", "txtTipoImpuestoProd"}
                             Dim combo = Ctl(Of ComboBox)(f, nombre)
                             ' Items(1) is read because Items(0) is the empty entry.
                             listas.Add(combo.Items.Count & ":" & combo.GetItemText(combo.Items(1)))
                         Next
                         Ctl(Of Button)(f, "cmd_Salir").PerformClick()
                     End Sub)
        Assert.Equal({"2:Bebidas", "2:Distribuciones", "2:21"}, listas)
        ' Leaving the product search without a choice returns "".
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub Clientes_LimpiarVaciaLaListaYNuevoClienteDevuelveVacio()
        Dim filas As Integer = -1
        Dim r = Usar(Function() New Buscar.Clientes().Buscar(cn),
                     Sub(f)
                         ' cmdLimpiar empties the grid, which starts with the 3 seeded clients.
                         Ctl(Of Button)(f, "cmdLimpiar").PerformClick()
                         filas = Ctl(Of DataGridView)(f, "grid_resultado").Rows.Count
                         ' cmdNuevoCliente closes the search with "" as its result.
                         Ctl(Of Button)(f, "cmdNuevoCliente").PerformClick()
                     End Sub)
        Assert.Equal(0, filas)
        Assert.Equal("", r)
    End Sub
End Class
