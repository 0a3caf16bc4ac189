Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Servicios

Public Class ServiciosTests
    Inherits PruebaConBaseDatos

    Public Sub New()
        Ejecutar("INSERT INTO Tarifas (Itm, Hotel, Control) VALUES (4, '12', 2)",
                 "INSERT INTO SERVICIOS (idservicio, codigoS, cgcNombreServicio, centrouno, Precio, CATEGORIA, hotel) VALUES (1, 10, 'Corte', '1', 12.5, 3, '12')",
                 "INSERT INTO SERVICIOS (idservicio, codigoS, cgcNombreServicio, centrouno, Precio, CATEGORIA, hotel) VALUES (2, 11, 'Tinte', '1', 30, 4, '12')")
    End Sub

    ' La pantalla como la abre el inicio (constructor de 5 argumentos, disco "1" y procesador "2").
    ' Su Load se para en LoadSectionPanels, que reparte los colores de las secciones con un número
    ' oculto (i Mod 0); la prueba hace después los dos pasos de PantallaInicial que siguen: la
    ' rejilla y el primer servicio. No se muestra: su Shown lee la licencia, que aquí no se puede leer.
    Private Function Abrir() As frm_Principal
        Dim f As New frm_Principal(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "es")
        Dim fallo = Assert.Throws(Of TargetInvocationException)(
            Sub() GetType(Form).GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty}))
        Assert.IsType(Of DivideByZeroException)(fallo.InnerException)
        f.cargarGridServicios()
        f.MostrarServicio()
        Return f
    End Function

    ' Pulsa el control (la pantalla no está visible, así que no por PerformClick).
    Private Shared Sub Pulsar(c As Control, Optional metodo As String = "OnClick", Optional args As EventArgs = Nothing)
        c.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {If(args, EventArgs.Empty)})
    End Sub

    ' Pulsa el botón que abre un diálogo (para Usar).
    <Fact>
    Public Sub Abrir_MuestraLosServiciosYElPrimeroSinLasColumnasInternas()
        Dim f = Abrir()
        Dim grid = Ctl(Of DataGridView)(f, "grid_Servicios")
        Assert.Equal(2, grid.Rows.Count)
        Assert.False(grid.Columns("hotel").Visible)
        Assert.True(grid.Columns("cgcNombreServicio").Visible)
        Assert.Equal("Corte", Ctl(Of TextBox)(f, "txtnombre").Text)
        Assert.Equal("10", Ctl(Of TextBox)(f, "txtcodigo").Text)
        Assert.Equal("3", Ctl(Of Label)(f, "lblSeccionSeleccionada").Tag)
    End Sub

    ' En una base nueva Tarifas no tiene filas: Max(Itm) da Null, y la carga sigue.
    <Fact>
    Public Sub Abrir_SinTarifasComoEnUnaBaseNueva()
        Ejecutar("DELETE FROM Tarifas")
        Assert.Equal(2, Ctl(Of DataGridView)(Abrir(), "grid_Servicios").Rows.Count)
    End Sub

    <Fact>
    Public Sub Seleccionar_UnaFilaLaMuestraYSiguienteSeQuedaEnLaUltima()
        Dim f = Abrir()
        Dim grid = Ctl(Of DataGridView)(f, "grid_Servicios")
        Pulsar(grid, "OnCellClick", New DataGridViewCellEventArgs(0, 1))
        Assert.Equal("Tinte", Ctl(Of TextBox)(f, "txtnombre").Text)
        Pulsar(Ctl(Of Button)(f, "cmdSiguiente"))
        Assert.Equal(1, grid.CurrentRow.Index)
        Pulsar(Ctl(Of Button)(f, "cmdPrimero"))
        Assert.Equal("Corte", Ctl(Of TextBox)(f, "txtnombre").Text)
    End Sub

    ' Sin servicios (una base nueva), un clic en la cabecera de la rejilla no hace nada. La rejilla de Mono no
    ' avisa del clic en la cabecera (fila -1), como la de Windows: la prueba llama a su manejador.
    <Fact>
    Public Sub ClicEnLaCabeceraSinServicios()
        Ejecutar("DELETE FROM SERVICIOS")
        Dim f = Abrir()
        GetType(frm_Principal).GetMethod("GridServiciosCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {Ctl(Of DataGridView)(f, "grid_Servicios"), New DataGridViewCellEventArgs(0, -1)})
        Assert.Equal("", Ctl(Of TextBox)(f, "txtnombre").Text)
    End Sub

    <Fact>
    Public Sub Buscar_SinElegirNadaDejaLaPantallaComoEstaba()
        Dim f = Abrir()
        Usar(Sub() Pulsar(Ctl(Of Button)(f, "cmdBuscar")), Sub(d) Ctl(Of Button)(d, "cmd_Salir").PerformClick())
        Assert.Equal(2, Ctl(Of DataGridView)(f, "grid_Servicios").Rows.Count)
        Assert.Equal("Corte", Ctl(Of TextBox)(f, "txtnombre").Text)
    End Sub

    <Fact>
    Public Sub Recuperar_ListaLosServiciosBorradosYCancelarNoCambiaNada()
        Dim bd = Path.Combine(Application.StartupPath, "BaseDatos.accdb")
        Dim habia = File.Exists(bd)
        Ejecutar("INSERT INTO Serviciostb (ciPsCodigo, caPsNombre, F_BAJA) VALUES (12, 'Peinado', #2024-03-01#)")
        Dim f = Abrir()
        Dim vistos As New List(Of String)
        Try
            Usar(Sub() Pulsar(Ctl(Of Button)(f, "cmdRecuperar")),
                 Sub(d)
                     vistos = Ctl(Of DataGridView)(d, "grid_resultado").Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("Descripcion").Value.ToString()).ToList()
                     Ctl(Of Button)(d, "cmdCancelar").PerformClick()
                 End Sub)
        Finally
            If Not habia Then File.Delete(bd)
        End Try
        Assert.Equal({"Peinado"}, vistos)
        Assert.Equal(2, Ctl(Of DataGridView)(f, "grid_Servicios").Rows.Count)
        Assert.Equal("Corte", Ctl(Of TextBox)(f, "txtnombre").Text)
    End Sub

    <Fact>
    Public Sub Nuevo_VaciaLosCamposYProponeElSiguienteCodigoLibre()
        Dim f = Abrir()
        Pulsar(Ctl(Of Button)(f, "cmdNuevo"))
        Assert.Equal("", Ctl(Of TextBox)(f, "txtnombre").Text)
        Assert.Equal("12", Ctl(Of TextBox)(f, "txtcodigo").Text)
    End Sub
End Class
