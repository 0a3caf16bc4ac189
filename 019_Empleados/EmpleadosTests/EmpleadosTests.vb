' xUnit tests that drive the employee form against the test database. The constructor seeds the
' Empleados rows. Each test opens frm_Principal, clicks its buttons with PerformClick, and checks
' controls found by name as well as the stored rows. Protected grid events and private form
' members are reached through reflection, so renaming any of them breaks these tests at run time
' rather than at compile time. Tests that open a second window pass Usar a click and a callback
' that acts on the window the click opens. Rows in Restricciones and tbl_Empleados are inserted
' per test, before the form is opened.
Imports System.Reflection
Imports System.Windows.Forms
Imports Empleados

Public Class EmpleadosTests
    Inherits PruebaConBaseDatos

    Public Sub New()
        ' Employees 1 and 2 fill every column the tests read; employee 3 sets only id, name and
        ' surname. The grid is expected to show two rows, while the search list shows three.
        Ejecutar("INSERT INTO Empleados (IdEmpleado, Nombre, Apellidos, M2_empleado, Agenda, Caja) VALUES (1, 'Ana', 'Pérez', '1', True, False)",
                 "INSERT INTO Empleados (IdEmpleado, Nombre, Apellidos, M2_empleado, Agenda, Caja) VALUES (2, 'Luis', 'Gómez', '2', False, True)",
                 "INSERT INTO Empleados (IdEmpleado, Nombre, Apellidos) VALUES (3, 'Sin', 'Migrar')")
    End Sub

    ' El permiso de modificar la ficha (Colorear.ObtenerRestriccionModificar) para este equipo.
    Private Sub PermitirModificar()
        ' The editing tests call this before Abrir, and the test that omits it expects the confirm
        ' panel to stay hidden.
        Ejecutar("INSERT INTO Restricciones (identificador, usuario, formulario, activo, nombre_formulario) VALUES ('M', 'Empleados\Empleados.frm_Principal', 'frm_Principal', 'SI', 'D1P1')")
    End Sub

    ' Shown comprueba la licencia con Utilidades1.ObtenerTipoLic, que hoy lanza (048, textos ocultos):
    ' la pantalla ya está cargada y visible cuando llega ahí.
    Private Shared Function Mostrar(f As frm_Principal) As frm_Principal
        ' Assert.Throws also fails if Show completes normally, so any change in that licence path
        ' means updating this helper. DoEvents then lets the shown form's queued messages run
        ' before the test reads its controls.
        Assert.Throws(Of NullReferenceException)(Sub() f.Show())
        Application.DoEvents()
        Return f
    End Function

    Private Function Abrir() As frm_Principal
        ' Builds a new form on every call through the constructor; the single-instance accessor is
        ' tested separately.
        Return Mostrar(New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es"))
    End Function

    Private Shared Function Texto(f As Form, nombre As String) As String
        Return Ctl(Of TextBox)(f, nombre).Text
    End Function

    <Fact>
    Public Sub Instance_AbreLaListaDeEmpleadosYMuestraElPrimero()
        ' This value is expected, unchanged, on Label22.
        Ejecutar("INSERT INTO Empresa (IDENTIFICACIONREGIONAL) VALUES ('C.P.')")
        Dim tam As New Utilidades.Redimensionar(cn, "D1", "P1")
        Dim f = Mostrar(frm_Principal.Instance(cn, "D1", "P1", tam, "es"))
        Dim grid = Ctl(Of DataGridView)(f, "grid_Empleados")

        ' Expects two grid rows from the three seeded employees, and exactly these three visible
        ' columns in this order.
        Assert.Equal(2, grid.Rows.Count)
        Assert.Equal({"Código", "Nombre", "Apellidos"}, grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText).ToArray())
        Assert.Equal("1 Ana Pérez", Texto(f, "txtcodigo") & " " & Texto(f, "txtnombre") & " " & Texto(f, "txtapellidos"))
        Assert.True(Ctl(Of CheckBox)(f, "chkAgenda").Checked)
        Assert.Equal("C.P.", Ctl(Of Label)(f, "Label22").Text)
        ' While the form is open, Instance returns that same object.
        Assert.Same(f, frm_Principal.Instance(cn, "D1", "P1", tam, "es"))

        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        ' After cmd_Salir, the next Instance call must return a different form object.
        Assert.NotSame(f, frm_Principal.Instance(cn, "D1", "P1", tam, "es"))
    End Sub

    <Fact>
    Public Sub Navegar_MuestraCadaEmpleadoConSusMarcas()
        Dim f = Abrir()
        Ctl(Of Button)(f, "cmdUltimo").PerformClick()
        Assert.Equal("2 Luis", Texto(f, "txtcodigo") & " " & Texto(f, "txtnombre"))
        Assert.True(Ctl(Of CheckBox)(f, "chkCaja").Checked)
        Assert.False(Ctl(Of CheckBox)(f, "chkAgenda").Checked)

        Ctl(Of Button)(f, "cmdAnterior").PerformClick()
        Assert.Equal("1", Texto(f, "txtcodigo"))

        Dim grid = Ctl(Of DataGridView)(f, "grid_Empleados")
        ' OnCellClick is protected, so it is invoked through reflection;
        ' DataGridViewCellEventArgs(0, 1) means column 0, row 1, which is employee 2.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(0, 1)})
        Assert.Equal("Luis", Texto(f, "txtnombre"))
    End Sub

    <Fact>
    Public Sub Buscar_ElEmpleadoElegidoQuedaSeleccionadoYEnLaFicha()
        Dim f = Abrir()
        Dim vistas As Integer = 0
        Usar(Sub() Ctl(Of Button)(f, "cmdBuscar").PerformClick(),
                  Sub(b)
                      Dim lista = Ctl(Of DataGridView)(b, "grid_resultado")
                      vistas = lista.Rows.Count
                      ' The double click on row 1 of the result list picks employee 2, the same
                      ' way the main grid is clicked above.
                      GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lista, {New DataGridViewCellEventArgs(0, 1)})
                  End Sub)
        ' The search list counts all three seeded employees, one more than the main grid shows.
        Assert.Equal(3, vistas)
        Assert.Equal("2 Luis", Texto(f, "txtcodigo") & " " & Texto(f, "txtnombre"))
        ' The main grid's selection must follow the choice, to row index 1.
        Assert.Equal(1, Ctl(Of DataGridView)(f, "grid_Empleados").SelectedRows(0).Index)
    End Sub

    <Fact>
    Public Sub NuevoEliminarYRecuperar_SeDetienenEnLaLecturaDeLaLicencia()
        Dim f = Abrir()
        For Each boton In {"cmdNuevo", "cmdEliminar", "cmdRecuperar"}
            ' Each of the three buttons is expected to throw. Afterwards the form still shows the
            ' first employee and fm_boton stays hidden, so nothing changed before the throw.
            Assert.Throws(Of NullReferenceException)(Sub() Ctl(Of Button)(f, boton).PerformClick())
        Next
        Assert.Equal("Ana", Texto(f, "txtnombre"))
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    ' Nuevo lee antes el límite de la licencia (ComprobarLimiteItems, que lee ObtenerTipoLic y lanza): la prueba da
    ' los pasos que siguen en AddEmployee, y Aceptar graba el empleado con Insert_BD_Local.
    <Fact>
    Public Sub Nuevo_AceptarGrabaElEmpleado()
        Dim f = Abrir()
        Dim privado = BindingFlags.NonPublic Or BindingFlags.Instance
        ' _canEdit True and _pendingAction "entrada", equal to cEstadoFormAltas, make
        ' guardar_datos take its insert branch. DesHabilitarControlesDatos leaves the grid
        ' disabled, as it is during a real new entry.
        GetType(frm_Principal).GetField("_canEdit", privado).SetValue(f, True)
        GetType(frm_Principal).GetMethod("LimpiarFormulario", privado).Invoke(f, Nothing)
        GetType(frm_Principal).GetMethod("DesHabilitarControlesDatos", privado).Invoke(f, Nothing)
        GetType(frm_Principal).GetField("_pendingAction", privado).SetValue(f, "entrada")
        Ctl(Of TextBox)(f, "txtcodigo").Text = "4"
        Ctl(Of TextBox)(f, "txtnombre").Text = "Eva"
        ' The apostrophe exercises the quote doubling in obtenerCamposaGrabar.
        Ctl(Of TextBox)(f, "txtapellidos").Text = "O'Neil"
        Ctl(Of CheckBox)(f, "chkCaja").Checked = True

        Ctl(Of Button)(f, "cmdAceptar").PerformClick()

        ' Caja is stored as -1 because CInt(True) is -1 in VB; the unticked Agenda is stored as 0.
        Assert.Equal("Eva|O'Neil|-1|0", Leer("SELECT Nombre & '|' & Apellidos & '|' & Caja & '|' & Agenda FROM Empleados WHERE IdEmpleado = 4"))
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    <Fact>
    Public Sub Nuevo_ProponeElCodigoSiguienteAlMayor()
        ' The codes 2, 7 and 3 are inserted out of order. The expected 8 is the highest code plus
        ' one, not the row count plus one (4) or the last inserted code plus one (4). It comes
        ' from tbl_Empleados, not from Empleados, whose highest id is 3.
        Ejecutar("INSERT INTO tbl_Empleados (codigoEmpleado, Nombre) VALUES (2, 'Ana')",
                 "INSERT INTO tbl_Empleados (codigoEmpleado, Nombre) VALUES (7, 'Luis')",
                 "INSERT INTO tbl_Empleados (codigoEmpleado, Nombre) VALUES (3, 'Eva')")
        Dim f = Abrir()
        GetType(frm_Principal).GetMethod("LimpiarFormulario", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
        Assert.Equal("8", Texto(f, "txtcodigo"))
    End Sub

    <Fact>
    Public Sub Modificar_AceptarGrabaLosCambiosDelEmpleado()
        PermitirModificar()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Anita"
        Ctl(Of CheckBox)(f, "chkAgenda").Checked = False

        ' The update is limited to IdEmpleado = _currentId, so only employee 1 may change.
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()

        Assert.Equal("Anita|Pérez|0", Leer("SELECT Nombre & '|' & Apellidos & '|' & Agenda FROM Empleados WHERE IdEmpleado = 1"))
        ' Employee 2 must be untouched.
        Assert.Equal("Luis", Leer("SELECT Nombre FROM Empleados WHERE IdEmpleado = 2"))
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    <Fact>
    Public Sub Modificar_SinPermisoNoAbreLosBotonesDeConfirmar()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Anita"
        ' Without the Restricciones row, editing the name does not open the confirm panel.
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    <Fact>
    Public Sub Modificar_CancelarVuelveAlEmpleadoGuardado()
        PermitirModificar()
        Dim f = Abrir()
        ' Filling the fields on open does not count as an edit, because MostrarEmpleado clears
        ' _inEditMode while it fills them; the first change made after that shows the panel.
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)

        Ctl(Of TextBox)(f, "txtnombre").Text = "Anita"
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)

        ' Cancel brings back the saved name and hides the panel again.
        Ctl(Of Button)(f, "cmdCancelar").PerformClick()
        Assert.Equal("Ana", Texto(f, "txtnombre"))
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    <Fact>
    Public Sub Modificar_ConUnCodigoDeOtroEmpleadoAvisaYNoGraba()
        PermitirModificar()
        ' Employee 1 is given code 2, which tbl_Empleados already holds for another employee.
        Ejecutar("INSERT INTO tbl_Empleados (codigoEmpleado, Nombre) VALUES (1, 'Ana')",
                 "INSERT INTO tbl_Empleados (codigoEmpleado, Nombre) VALUES (2, 'Luis')")
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtcodigo").Text = "2"
        Dim aviso As String = Nothing
        ' The callback reads the opened window's Text, expected to be "Clientes", and closes the
        ' window so the click can return.
        Usar(Sub() Ctl(Of Button)(f, "cmdAceptar").PerformClick(),
                  Sub(m)
                      aviso = m.Text
                      m.Close()
                  End Sub)
        Assert.Equal("Clientes", aviso)
        ' The panel stays open for correction and row 1 keeps its original values; COUNT(*) comes
        ' back as a Long, hence 1L.
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)
        Assert.Equal(1L, Leer("SELECT COUNT(*) FROM Empleados WHERE IdEmpleado = 1 AND Nombre = 'Ana'"))
    End Sub

End Class
