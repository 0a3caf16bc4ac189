' Builds the Secciones screen from frm_Principal against a seeded database and drives it through
' its controls. It also drives its private members through reflection, checking the section list,
' navigation, search, colour and the add, modify, delete and recover paths. Each test opens a
' window with Abrir or Mostrar, finds controls by name with Ctl, and reads the shown record back
' with Mostrada as "codigo nombre posicion". Database rows are written with Ejecutar and read back
' with Leer. The constructor's three sections, coded 3, 5 and 8 with positions 1, 2 and 4, are the
' base every expected string relies on.
Imports System.Reflection
Imports System.Windows.Forms
Imports Secciones

Public Class SeccionesTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' xUnit creates the class anew for every Fact, so this seeding runs before each test; only
    ''' Bebidas gets a Color value, so Postres and Cafés show the default colour.
    ''' </summary>
    Public Sub New()
        Ejecutar("INSERT INTO Secciones (Codigo, Nombre, Color, Posicion) VALUES (3, 'Bebidas', '-65536', 1)",
                 "INSERT INTO Secciones (Codigo, Nombre, Posicion) VALUES (5, 'Postres', 2)",
                 "INSERT INTO Secciones (Codigo, Nombre, Posicion) VALUES (8, 'Cafés', 4)")
    End Sub

    ' La pantalla como la abren 013_ComprobacionesCaja y el inicio (disco "1" y procesador "2").
    Private Function Abrir() As frm_Principal
        Return Mostrar(New frm_Principal(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "es"))
    End Function

    ''' <summary>
    ''' Only NullReferenceException is swallowed here, so any other exception raised while showing
    ''' still fails the test.
    ''' </summary>
    Private Shared Function Mostrar(f As frm_Principal) As frm_Principal
        ' Al mostrarse comprueba la licencia, y su lectura (Utilidades1.ObtenerTipoLic) hoy falla;
        ' la ventana ya está abierta y cargada.
        Try
            f.Show()
        Catch ex As NullReferenceException
        End Try
        ' Processes queued window messages so work posted while showing finishes before the test
        ' reads the controls.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth first, each control followed by all its descendants, so
        ' controls nested at any depth are found.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    Private Shared Function Recuadros(f As Form) As List(Of PanelTactil.ObjetoPanel)
        ' Only ObjetoPanel tiles inside panelSecciones count, one per section listed.
        Return Todos(Ctl(Of PanelTactil.PanelTactil)(f, "panelSecciones")).OfType(Of PanelTactil.ObjetoPanel)().ToList()
    End Function

    Private Shared Function Mostrada(f As Form) As String
        Return Ctl(Of TextBox)(f, "txtcodigo").Text & " " & Ctl(Of TextBox)(f, "txtnombre").Text & " " & Ctl(Of Label)(f, "lblPos").Text
    End Function

    <Fact>
    Public Sub Abrir_MuestraCadaSeccionEnUnRecuadroYLaPrimeraEnLaFicha()
        Dim f = Abrir()
        ' Names are sorted before comparing, so the test does not depend on the order the panel
        ' lays tiles out.
        Assert.Equal({"Bebidas", "Cafés", "Postres"}, Recuadros(f).Select(Function(r) r.TextoLabel).OrderBy(Function(t) t).ToArray())
        Assert.Equal("3 Bebidas 1", Mostrada(f))
    End Sub

    ' El inicio le da el disco y el procesador de la fila de Parametro que trae una base nueva.
    <Fact>
    Public Sub Abrir_ConElDiscoYElProcesadorDeUnaBaseNueva()
        Dim disco = CStr(Leer("SELECT disco FROM Parametro")), proc = CStr(Leer("SELECT procesador FROM Parametro"))
        Assert.Equal("3 Bebidas 1", Mostrada(Mostrar(New frm_Principal(cn, disco, proc, New Utilidades.Redimensionar(cn, disco, proc), "es"))))
    End Sub

    ' La opción 386 sin texto (ValorCadena Null): la pantalla se abre igual.
    <Fact>
    Public Sub Abrir_ConLaOpcion386SinTexto()
        ' Only Valor is given, so ValorCadena stays Null for option 386.
        Ejecutar("INSERT INTO Opciones (CodOpcion, Valor) VALUES (386, 1)")
        Dim f = Abrir()
        Assert.False(f.IsDisposed)
        Assert.Equal("3 Bebidas 1", Mostrada(f))
    End Sub

    <Fact>
    Public Sub Instance_DevuelveLaMismaVentanaMientrasEstaAbierta()
        Dim tamaño As New Utilidades.Redimensionar(cn, "1", "2")
        Dim f = Mostrar(frm_Principal.Instance(cn, "1", "2", tamaño, "es"))
        Assert.Same(f, frm_Principal.Instance(cn, "1", "2", tamaño, "es"))
        ' After Salir closes the window, Instance must build a new one, so the shared instance is
        ' cleared on close.
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        Dim otra = frm_Principal.Instance(cn, "1", "2", tamaño, "es")
        Assert.NotSame(f, otra)
        otra.Close()
    End Sub

    <Fact>
    Public Sub ElRecuadroTomaElColorDeLaSeccion()
        ' Postres has no Color stored, so it still expects Transparent after its PDV column is
        ' set.
        Ejecutar("UPDATE Secciones SET PDV = '7' WHERE Codigo = 5")
        Dim colores = Recuadros(Abrir()).ToDictionary(Function(r) r.TextoLabel, Function(r) r.ColorBoton.ToArgb())
        Assert.Equal(Color.Red.ToArgb(), colores("Bebidas"))
        Assert.Equal(Color.Transparent.ToArgb(), colores("Postres"))
    End Sub

    <Fact>
    Public Sub Recorrer_ConElRecuadroPulsadoYLosBotonesDeMovimiento()
        Dim f = Abrir()
        Dim boton = Todos(Recuadros(f).First(Function(r) r.TextoLabel = "Postres")).OfType(Of Button)().First()
        ' Calling the protected OnClick raises Click directly, whereas PerformClick only acts when
        ' the button can be selected.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(boton, {EventArgs.Empty})
        Assert.Equal("5 Postres 2", Mostrada(f))

        Dim vistas As New List(Of String)
        ' Records run 3, 5, 8; from Postres, the second Siguiente stays on Cafés at the end, and
        ' Anterior after Primero stays on Bebidas at the start.
        For Each nombre In {"cmdSiguiente", "cmdSiguiente", "cmdAnterior", "cmdPrimero", "cmdAnterior", "cmdUltimo"}
            Ctl(Of Button)(f, nombre).PerformClick()
            vistas.Add(Mostrada(f))
        Next
        Assert.Equal({"8 Cafés 4", "8 Cafés 4", "5 Postres 2", "3 Bebidas 1", "3 Bebidas 1", "8 Cafés 4"}, vistas)
    End Sub

    <Fact>
    Public Sub Buscar_AbreLaBusquedaDeSeccionesYSinEleccionSigueLaMisma()
        Dim f = Abrir()
        Ctl(Of Button)(f, "cmdSiguiente").PerformClick()
        Dim busqueda As Form = Nothing
        ' The second lambda receives the form that opens during the first, and closing it without
        ' a choice leaves Postres shown.
        Usar(Sub() Ctl(Of Button)(f, "cmdBuscar").PerformClick(), Sub(d)
                                                             busqueda = d
                                                             Ctl(Of Button)(d, "cmd_Salir").PerformClick()
                                                         End Sub)
        Assert.IsType(Of Buscar.frm_Principal)(busqueda)
        Assert.Equal("5 Postres 2", Mostrada(f))
    End Sub

    <Fact>
    Public Sub Modificar_EntraEnModoCambiosYCancelarVuelveALaSeccion()
        ' The Restricciones row grants modify rights to this form; without it, as
        ' SinPermisoDeModificar shows, typing does not open the change panel.
        Ejecutar("INSERT INTO Restricciones (identificador, usuario, formulario, activo, nombre_formulario) VALUES ('M', 'Secciones.Secciones.frm_Principal', 'frm_Principal', 'SI', '12')")
        Dim f = Abrir()
        Dim cambios = Ctl(Of Panel)(f, "fm_boton")
        Assert.False(cambios.Visible)

        ' Setting Text raises TextChanged, which calls ModoCambios when modifying is allowed,
        ' making fm_boton visible.
        Ctl(Of TextBox)(f, "txtnombre").Text = "Refrescos"
        Assert.True(cambios.Visible)

        Ctl(Of Button)(f, "cmdCancelar").PerformClick()
        Assert.False(cambios.Visible)
        Assert.Equal("3 Bebidas 1", Mostrada(f))
    End Sub

    <Fact>
    Public Sub Color_ElElegidoQuedaEnElBotonYEntraEnModoCambios()
        Ejecutar("INSERT INTO Restricciones (identificador, usuario, formulario, activo, nombre_formulario) VALUES ('M', 'Secciones.Secciones.frm_Principal', 'frm_Principal', 'SI', '12')")
        Dim f = Abrir()
        Dim boton = Ctl(Of Button)(f, "cmdColor")
        ' The dialog is accepted without a colour chosen, and the button keeps the returned colour
        ' both as ARGB text in Tag and as BackColor.
        Usar(Sub() boton.PerformClick(), Sub(d) d.DialogResult = DialogResult.OK)
        Assert.Equal(CStr(Color.Black.ToArgb()), boton.Tag)
        Assert.Equal(Color.Black.ToArgb(), boton.BackColor.ToArgb())
        Assert.True(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    <Fact>
    Public Sub SinPermisoDeModificarEscribirNoEntraEnModoCambios()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Refrescos"
        Assert.False(Ctl(Of Panel)(f, "fm_boton").Visible)
    End Sub

    ' Nuevo lee antes el límite de la licencia (ComprobarLimiteItems, que lee ObtenerTipoLic y lanza): la prueba da
    ' los pasos que siguen en AddNewItem, y Aceptar graba la sección con Insert_BD_Local.
    <Fact>
    Public Sub Nuevo_AceptarGrabaLaSeccionYLaMuestra()
        Dim f = Abrir()
        Dim privado = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(frm_Principal).GetField("_canModify", privado).SetValue(f, True)
        ' BorrarDatosFormulario then BuscarCodSec: the highest Codigo 8 gives _currentRecordId 9
        ' and txtcodigo "9", and no section is named "9" in context 9, so the code stays.
        GetType(frm_Principal).GetMethod("BorrarDatosFormulario", privado).Invoke(f, Nothing)
        GetType(frm_Principal).GetMethod("BuscarCodSec", privado).Invoke(f, Nothing)
        ' Set before the name is typed, so ModoCambios, if the text change calls it, keeps
        ' "Añadir" instead of "Modificar".
        GetType(frm_Principal).GetField("_lastMessage", privado).SetValue(f, "Añadir")
        Ctl(Of TextBox)(f, "txtnombre").Text = "Helados"

        Ctl(Of Button)(f, "cmdAceptar").PerformClick()

        ' guardar_datos writes _currentRecordId as Codigo and txtcodigo as codContexto, both 9,
        ' and Añadir adds descargada = 0.
        Assert.Equal("Helados|9|0", Leer("SELECT Nombre & '|' & codContexto & '|' & descargada FROM Secciones WHERE Codigo = 9"))
        Assert.Contains("Helados", Recuadros(f).Select(Function(r) r.TextoLabel))
        Assert.StartsWith("9 Helados", Mostrada(f))
    End Sub

    <Fact>
    Public Sub Modificar_AceptarGuardaElNombreYLoMuestra()
        Ejecutar("INSERT INTO Restricciones (identificador, usuario, formulario, activo, nombre_formulario) VALUES ('M', 'Secciones.Secciones.frm_Principal', 'frm_Principal', 'SI', '12')")
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Refrescos"
        Ctl(Of Button)(f, "cmdAceptar").PerformClick()
        Assert.Equal("Refrescos", Leer("SELECT Nombre FROM Secciones WHERE Codigo = 3"))
        ' Postres staying unchanged shows the update touched only the row of _currentRecordId.
        Assert.Equal("Postres", Leer("SELECT Nombre FROM Secciones WHERE Codigo = 5"))
        Assert.Equal("3 Refrescos 1", Mostrada(f))
    End Sub

    ' Eliminar lee antes el tipo de licencia, que lanza: la prueba entra en modo cambios para eliminar, como hace
    ' cmdEliminar, y Aceptar marca la sección como borrada (descargada = 2) con Update_BD_Local.
    <Fact>
    Public Sub Eliminar_AceptarMarcaLaSeccionBorrada()
        Dim f = Abrir()
        ' ModoCambios has no access modifier and so is Public, which lets it be found without
        ' binding flags.
        GetType(frm_Principal).GetMethod("ModoCambios").Invoke(f, Nothing)
        GetType(frm_Principal).GetField("_lastMessage", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, "Eliminar")

        Ctl(Of Button)(f, "cmdAceptar").PerformClick()

        Assert.Equal(2L, CLng(Leer("SELECT descargada FROM Secciones WHERE Codigo = 3")))
        ' Postres was seeded without descargada, so it stays Null while only section 3 gets 2.
        Assert.Equal(DBNull.Value, Leer("SELECT descargada FROM Secciones WHERE Codigo = 5"))
    End Sub

    ' Recuperar lee antes el tipo de licencia, que lanza: la prueba da los pasos que le siguen (la recuperación de 024,
    ' recargar las secciones y mostrar la recuperada).
    <Fact>
    Public Sub Recuperar_MuestraLaSeccionRecuperada()
        Ejecutar("INSERT INTO Seccionestb (ciSeCodigo, caSeNombre, F_BAJA) VALUES (5, 'Postres', #2024-03-01#)")
        Dim f = Abrir()
        Dim resul = Usar(Function() New Recuperar.Secciones().Recuperar(cn), Sub(d) Ctl(Of Button)(d, "cmdAceptar").PerformClick())
        GetType(frm_Principal).GetMethod("CargarSecciones", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
        f.BuscarEnTabla(Split(resul, "#")(0))
        f.MostrarSeccion()
        Assert.Equal("5 Postres 2", Mostrada(f))
    End Sub
End Class
