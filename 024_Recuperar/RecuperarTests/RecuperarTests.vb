' Tests the Recuperar catalog forms against a test database. Each test inserts rows with Ejecutar,
' opens a form through Usar and drives it by clicking its buttons. It then checks what the grid
' listed, the string that Recuperar returned, and the table state read back with Leer. The
' returned string has a different shape for each catalog, and the tests fix each shape.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

Public Class RecuperarTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' Turns each row of grid_resultado into "Codigo Descripcion"; code 5 with Bebidas gives "5
    ''' Bebidas".
    ''' </summary>
    Private Shared Function Filas(f As Form) As List(Of String)
        Return Ctl(Of DataGridView)(f, "grid_resultado").Rows.Cast(Of DataGridViewRow)().
            Select(Function(r) r.Cells("Codigo").Value.ToString() & " " & r.Cells("Descripcion").Value.ToString()).ToList()
    End Function

    <Fact>
    Public Sub Secciones_RecuperaLaSeccionBorradaYDevuelveSuCodigo()
        ' A row with F_BAJA set counts as deleted. After Aceptar its F_BAJA must be null again,
        ' and the result joins code and name with "#".
        Ejecutar("INSERT INTO Seccionestb (ciSeCodigo, caSeNombre, F_BAJA) VALUES (5, 'Bebidas', #2024-03-01#)")
        Dim vistas As List(Of String) = Nothing
        Dim r = Usar(Function() New Recuperar.Secciones().Recuperar(cn),
                     Sub(f)
                         vistas = Filas(f)
                         Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                     End Sub)
        Assert.Equal({"5 Bebidas"}, vistas)
        Assert.Equal("5#Bebidas", r)
        Assert.Equal(DBNull.Value, Leer("SELECT F_BAJA FROM Seccionestb WHERE ciSeCodigo = 5"))
    End Sub

    <Fact>
    Public Sub Aceptar_ConElCodigoEnUsoAvisaYNoRecupera()
        ' Code 5 is used by a deleted row and by an active one, so recovering the deleted row has
        ' to be refused.
        Ejecutar("INSERT INTO Seccionestb (ciSeCodigo, caSeNombre, F_BAJA) VALUES (5, 'Bebidas', #2024-03-01#)",
                 "INSERT INTO Seccionestb (ciSeCodigo, caSeNombre) VALUES (5, 'Refrescos')")
        Dim avisos As Integer = 0
        Dim r = Usar(Function() New Recuperar.Secciones().Recuperar(cn),
                     Sub(f)
                         Dim grid = Ctl(Of DataGridView)(f, "grid_resultado")
                         grid.CurrentCell = grid.Rows(0).Cells("Codigo")
                         ' The warning blocks PerformClick until it closes. This handler runs on
                         ' Idle, closes the first open form other than f, and then unsubscribes so
                         ' the warning is counted exactly once.
                         Dim cerrarAviso As EventHandler = Nothing
                         cerrarAviso = Sub()
                                           Dim aviso = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x IsNot f)
                                           If aviso Is Nothing Then Return
                                           RemoveHandler Application.Idle, cerrarAviso
                                           avisos += 1
                                           aviso.Close()
                                       End Sub
                         AddHandler Application.Idle, cerrarAviso
                         Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                         ' After the refusal the form stays open, so Cancelar closes it, and the
                         ' result must be empty.
                         Ctl(Of Button)(f, "cmdCancelar").PerformClick()
                     End Sub)
        Assert.Equal(1, avisos)
        Assert.Equal("", r)
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM Seccionestb WHERE F_BAJA IS NOT NULL")))
    End Sub

    <Fact>
    Public Sub Clientes_ListaSoloLosBorradosYDevuelveCodigoYNombre()
        ' Only the client with F_BAJA may be listed, and the result joins code and name with a
        ' comma.
        Ejecutar("INSERT INTO CLIENTES (Codigo, Nombre, F_BAJA) VALUES (1, 'Ana', #2024-01-10#)",
                 "INSERT INTO CLIENTES (Codigo, Nombre) VALUES (2, 'Luis')")
        Dim vistas As List(Of String) = Nothing
        Dim r = Usar(Function() New Recuperar.Clientes().Recuperar(cn),
                     Sub(f)
                         vistas = Filas(f)
                         Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                     End Sub)
        Assert.Equal({"1 Ana"}, vistas)
        Assert.Equal("1,Ana", r)
        Assert.Equal(DBNull.Value, Leer("SELECT F_BAJA FROM CLIENTES WHERE Codigo = 1"))
    End Sub

    <Fact>
    Public Sub Cancelar_DevuelveElValorQueEsperaCadaLlamador()
        ' A cancel result is different for each form: Empleados returns its own
        ' RecuperacionCancelada value, FormasPago returns "@@@" and Servicios returns "NO".
        Dim cancelar As Action(Of Form) = Sub(f) Ctl(Of Button)(f, "cmdCancelar").PerformClick()
        Dim empleados As New Recuperar.Empleados
        Assert.Equal(empleados.RecuperacionCancelada, Usar(Function() empleados.Recuperar(cn), cancelar))
        Assert.Equal("@@@", Usar(Function() New Recuperar.FormasPago().Recuperar(cn), cancelar))
        Assert.Equal("NO", Usar(Function() New Recuperar.Servicios().Recuperar(cn), cancelar))
    End Sub

    <Fact>
    Public Sub Empleados_YFormasPago_DevuelvenCodigoYNombreComoLosLeenSusLlamadores()
        Ejecutar("INSERT INTO tbl_Empleados (codigoEmpleado, Nombre, F_BAJA) VALUES (7, 'Eva', #2024-02-02#)",
                 "INSERT INTO Formas_Pago (Codigo, Cuenta, F_BAJA) VALUES (3, 'Tarjeta', #2024-02-02#)")
        Dim aceptar As Action(Of Form) = Sub(f) Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        ' Employees join code and name with "-", and payment forms put them on two lines separated
        ' by vbCrLf.
        Assert.Equal("7-Eva", Usar(Function() New Recuperar.Empleados().Recuperar(cn), aceptar))
        Assert.Equal("3" & vbCrLf & "Tarjeta", Usar(Function() New Recuperar.FormasPago().Recuperar(cn), aceptar))
    End Sub

    <Fact>
    Public Sub Productos_ListaLosProductosConSuMarca()
        Ejecutar("INSERT INTO Marcastb (ciMaCodigo, caMaNombre) VALUES (3, 'Champú')",
                 "INSERT INTO RaProductosdtb (ciPrCodigo, ciMaCodigo, cfMaMarca, F_BAJA) VALUES (1, 3, 'Acme', #2024-02-02#)")
        Dim vistas As List(Of String) = Nothing
        Usar(Function() New Recuperar.Productos().Recuperar(cn),
             Sub(f)
                 vistas = Filas(f)
                 Ctl(Of Button)(f, "cmdCancelar").PerformClick()
             End Sub)
        ' The Codigo column shows the product's ciMaCodigo 3 rather than ciPrCodigo 1. Descripcion
        ' shows cfMaMarca, not the Marcastb name.
        Assert.Equal({"3 Acme"}, vistas)
    End Sub
End Class
