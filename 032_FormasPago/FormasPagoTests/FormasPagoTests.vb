Imports System.Reflection
Imports System.Windows.Forms
Imports FormasPago

Public Class FormasPagoTests
    Inherits PruebaConBaseDatos

    ' Utilidades1.ObtenerTipoLic se hace con textos ocultos y lanza: la comprobación de licencia al mostrarse, Nuevo
    ' (ComprobarLimiteItems), Eliminar y Recuperar se paran ahí.
    Private Const SinLicencia As String = "Utilidades.Utilidades1.ObtenerTipoLic is built on hidden strings and throws"

    Public Sub New()
        Ejecutar("INSERT INTO Formas_Pago (Codigo, Cuenta, Descripcion, Color) VALUES ('1', 'Caja', 'Efectivo', '255')",
                 "INSERT INTO Formas_Pago (Codigo, Cuenta, Descripcion, Color) VALUES ('2', 'Banco', 'Tarjeta', '')",
                 "INSERT INTO Formas_Pago (Codigo, Cuenta, Descripcion, Color) VALUES ('3', 'Banco', 'Cheque', '')",
                 "INSERT INTO PVConfiguracion (LeerPantallas, MantenimientoZonas, ComprobarMaxItems, ColorActivado) VALUES (1, 1, 50, True)",
                 "INSERT INTO Restricciones (identificador, usuario, formulario, activo, nombre_formulario) VALUES ('M', 'FormasPagoSystem.DraFormasPago.frm_Principal', 'frm_Principal', 'SI', 'D1P1')")
    End Sub

    ' La pantalla como la abre el programa. Al mostrarse comprueba la licencia, que lanza (SinLicencia): Load ya ha
    ' corrido y la pantalla queda abierta.
    Private Function Abrir() As frm_Principal
        Dim f = frm_Principal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "Español")
        Record.Exception(Sub() f.Show())
        Return f
    End Function

    Private Function Cerrar(f As frm_Principal) As frm_Principal
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        Return f
    End Function

    Private Shared Function Recuadros(f As Form) As List(Of PanelTactil.ObjetoPanel)
        Return Todos(Ctl(Of PanelTactil.PanelTactil)(f, "panelFormasPago")).OfType(Of PanelTactil.ObjetoPanel)().ToList()
    End Function

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    Private Shared Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Nombre(f As Form) As String
        Return Ctl(Of TextBox)(f, "txtcodigo").Text & " " & Ctl(Of TextBox)(f, "txtnombre").Text
    End Function

    <Fact>
    Public Sub Abrir_MuestraUnRecuadroPorFormaDePagoYLaPrimera()
        Dim f = Abrir()
        Try
            Assert.Equal({"Cheque", "Efectivo", "Tarjeta"}, Recuadros(f).Select(Function(o) o.TextoLabel).OrderBy(Function(t) t).ToArray())
            Assert.Equal("1 Efectivo", Nombre(f))
            Assert.True(Ctl(Of RadioButton)(f, "optColores").Checked)
            Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
        Finally
            Cerrar(f)
        End Try
        Assert.NotSame(f, Cerrar(Abrir()))
    End Sub

    <Fact>
    Public Sub Navegar_BotonesYRecuadrosMuestranLaFormaDePagoSinEntrarEnCambios()
        Dim f = Cerrar(Abrir())
        f = Abrir()
        Ctl(Of Button)(f, "cmdUltimo").PerformClick()
        Ctl(Of Button)(f, "cmdSiguiente").PerformClick()
        Assert.Equal("3 Cheque", Nombre(f))
        Ctl(Of Button)(f, "cmdAnterior").PerformClick()
        Assert.Equal("2 Tarjeta", Nombre(f))
        Ctl(Of Button)(f, "cmdPrimero").PerformClick()
        Ctl(Of Button)(f, "cmdAnterior").PerformClick()
        Assert.Equal("1 Efectivo", Nombre(f))
        Clic(Todos(Recuadros(f).First(Function(o) o.TextoLabel = "Cheque")).OfType(Of Button)().First())
        Assert.Equal("3 Cheque", Nombre(f))
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub Buscar_MuestraLaFormaDePagoElegida()
        Ejecutar("INSERT INTO FORMA_PAGO (id, Nombre) VALUES (1, 'Efectivo')", "INSERT INTO FORMA_PAGO (id, Nombre) VALUES (2, 'Tarjeta')")
        Dim f = Abrir()
        Usar(Sub() Ctl(Of Button)(f, "cmdBuscar").PerformClick(),
            Sub(d)
                Dim grid = Ctl(Of DataGridView)(d, "grid_resultado")
                GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).
                    Invoke(grid, {New DataGridViewCellEventArgs(0, 1)})
            End Sub)
        Assert.Equal("2 Tarjeta", Nombre(f))
        Cerrar(f)
    End Sub

    ' El buscador devuelve NINGUNO al salir sin elegir (antes se esperaba "@@@" y se partía el resultado en dos líneas).
    <Fact>
    Public Sub Buscar_SinElegirDejaLaFormaDePagoQueHabia()
        Dim f = Abrir()
        Ctl(Of Button)(f, "cmdSiguiente").PerformClick()
        Usar(Sub() Ctl(Of Button)(f, "cmdBuscar").PerformClick(), Sub(d) Ctl(Of Button)(d, "cmd_Salir").PerformClick())
        Assert.Equal("2 Tarjeta", Nombre(f))
        Cerrar(f)
    End Sub

    <Fact(Skip:=SinLicencia)>
    Public Sub Recuperar_MuestraLaFormaDePagoRecuperada()
        Ejecutar("UPDATE Formas_Pago SET F_BAJA = #2024-02-02# WHERE Codigo = '3'")
        Dim f = Abrir()
        Usar(Sub() Ctl(Of Button)(f, "cmdRecuperar").PerformClick(), Sub(d) Ctl(Of Button)(d, "cmdAceptar").PerformClick())
        Assert.Equal(DBNull.Value, Leer("SELECT F_BAJA FROM Formas_Pago WHERE Codigo = '3'"))
        Assert.Equal("3 Cheque", Nombre(f))
        Cerrar(f)
    End Sub

    <Fact(Skip:=SinLicencia)>
    Public Sub Nuevo_ProponeElCodigoSiguienteYGuarda()
        Ejecutar("INSERT INTO Codigo_idEmpresa_Idioma (codFormaPago) VALUES (2)")
        Dim f = Abrir()
        Ctl(Of Button)(f, "cmdNuevo").PerformClick()
        Assert.Equal("4", Ctl(Of TextBox)(f, "txtcodigo").Text)
        Ctl(Of TextBox)(f, "txtnombre").Text = "Transferencia"
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.Equal("Transferencia", Leer("SELECT Descripcion FROM Formas_Pago WHERE Codigo = '4'"))
        Assert.Equal(4, Recuadros(f).Count)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub Modificar_GuardaElNombreCambiado()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Metálico"
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.Equal("Metálico", Leer("SELECT Descripcion FROM Formas_Pago WHERE Codigo = '1'"))
        Assert.Equal({"Cheque", "Metálico", "Tarjeta"}, Recuadros(f).Select(Function(o) o.TextoLabel).OrderBy(Function(t) t).ToArray())
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub Modificar_UnNombreDeMenosDeCuatroLetrasNoSeGuarda()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Efe"
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)
        Assert.Equal("Grabar", PulsarCerrandoAvisos(Ctl(Of Button)(f, "cmdAceptar")).Last())
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)
        Assert.Equal("Efectivo", Leer("SELECT Descripcion FROM Formas_Pago WHERE Codigo = '1'"))
        Cerrar(f)
    End Sub

    <Fact(Skip:=SinLicencia)>
    Public Sub Eliminar_QuitaLaFormaDePago()
        Dim f = Abrir()
        Ctl(Of Button)(f, "cmdEliminar").PerformClick()
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.Equal(0L, Leer("SELECT COUNT(*) FROM Formas_Pago WHERE Codigo = '1'"))
        Assert.Equal(2, Recuadros(f).Count)
        Cerrar(f)
    End Sub

    ' Un color de menos de diez caracteres (255, rojo OLE) hacía fallar la carga de los recuadros.
    <Fact>
    Public Sub UnColorCortoSePintaComoColorOle()
        Dim f = Abrir()
        Assert.Equal(Color.Red.ToArgb(), Recuadros(f).First(Function(o) o.TextoLabel = "Efectivo").ColorBoton.ToArgb())
        Cerrar(f)
    End Sub
End Class
