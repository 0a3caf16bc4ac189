Imports System.Windows.Forms
Imports CambioIdiomas

Public Class CambioIdiomasTests
    Inherits PruebaConBaseDatos

    ' Cambiar, borrar y crear idiomas no llegan a grabar, así que aquí no se prueban: cambiar y borrar pasan a
    ' ConexionBD.Update_BD_Local una sentencia UPDATE entera en lugar de "campo = valor" (ninguna tabla tiene ese
    ' campo: lanza); crear borra con "Where" delante de su condición (falla) y, con Migracion, busca después el fichero
    ' de consultas pendientes, que no encuentra (lanza); la traducción base que insertaría está vacía.

    ' La pantalla como la abre el inicio (015_Configuracion pasa por Instance, que guarda una sola abierta).
    Private Function Abrir(idioma As String) As frm_Idiomas
        Ejecutar("INSERT INTO Traducciones (Codigo, Valor) VALUES ('Ingles.xml', 'a')",
                 "INSERT INTO Traducciones (Codigo, Valor) VALUES ('Ingles.xml', 'b')",
                 "INSERT INTO Traducciones (Codigo, Valor) VALUES ('Frances.xml', 'c')",
                 "INSERT INTO Traducciones (Codigo, Valor) VALUES ('Trad_Por_Defecto', 'd')")
        Dim f As New frm_Idiomas(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), idioma)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    Private Shared Function Recuadros(f As Form) As List(Of PanelTactil.ObjetoPanel)
        Return Todos(Ctl(Of PanelTactil.PanelTactil)(f, "panelIdiomas")).OfType(Of PanelTactil.ObjetoPanel)().ToList()
    End Function

    ' Hace la acción contestando con el botón "respuesta" cada pregunta que abra; devuelve sus títulos.
    Private Shared Function Contestar(respuesta As String, accion As Action) As List(Of String)
        Dim titulos As New List(Of String)
        Dim reloj As New Timer() With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                   If modal Is Nothing Then Return
                                   titulos.Add(modal.Text)
                                   Todos(modal).OfType(Of Button)().First(Function(b) b.Text = respuesta).PerformClick()
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
        End Try
        Return titulos
    End Function

    <Fact>
    Public Sub Abrir_MuestraUnRecuadroPorIdiomaSinElDePorDefectoYElIdiomaGuardado()
        Dim f = Abrir("Ingles")

        Assert.Equal({"Ingles", "Frances"}, Recuadros(f).Select(Function(o) o.TextoLabel).OrderByDescending(Function(t) t).ToArray())
        Assert.Equal("Ingles", Ctl(Of Label)(f, "lblIdioma").Text)
        Assert.True(Ctl(Of Button)(f, "cmdModificar").Visible)
        Assert.EndsWith(" Ingles", Ctl(Of Button)(f, "cmdModificar").Text)
        Assert.False(Ctl(Of Panel)(f, "frSeleccionado").Visible)
    End Sub

    <Fact>
    Public Sub Abrir_EnEspañolNoOfreceModificarLaTraduccion()
        Dim f = Abrir("Trad_Español")

        Assert.Equal("Trad_Español", Ctl(Of Label)(f, "lblIdioma").Text)
        Assert.False(Ctl(Of Button)(f, "cmdModificar").Visible)
    End Sub

    <Fact>
    Public Sub ElegirIdioma_PreguntaYAlDecirNoVuelveAlGuardadoSinGrabar()
        Ejecutar("INSERT INTO Usuarios (Idioma) VALUES ('Ingles')")
        Dim f = Abrir("Ingles")
        Dim frances = Recuadros(f).First(Function(o) o.TextoLabel = "Frances")

        Dim preguntas = Contestar("No", Sub() Ctl(Of Button)(frances, "cmdBoton").PerformClick())

        Assert.Equal({"Idiomas"}, preguntas)
        Assert.Equal("Ingles", Ctl(Of Label)(f, "lblIdioma").Text)
        Assert.EndsWith(" Ingles", Ctl(Of Button)(f, "cmdModificar").Text)
        Assert.Equal("Ingles", Leer("SELECT Idioma FROM Usuarios"))
    End Sub

    ' La edición llena sus rejillas al cargarse con consultas y nombre de tabla ocultos (A.c3bf…(4228), (2650)):
    ' Fill lanza ArgumentException y Mono descarta el formulario.
    <Fact(Skip:="frm_ModificarIdioma.Load reads hidden SQL and table name; Fill throws")>
    Public Sub Modificar_AbreLaEdicionDelIdiomaGuardado()
        Dim f = Abrir("Ingles")

        Ctl(Of Button)(f, "cmdModificar").PerformClick()
        Application.DoEvents()

        Dim edicion = Application.OpenForms.OfType(Of frm_ModificarIdioma)().Single()
        Assert.EndsWith("Ingles", Ctl(Of Label)(edicion, "lblTitulo").Text)
    End Sub

    <Fact>
    Public Sub Bandera_AbreLaConfiguracionRegional()
        Dim f = Abrir("Ingles")
        Dim bandera = Ctl(Of PictureBox)(f, "Bandera")

        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bandera, {EventArgs.Empty})
        Application.DoEvents()

        Assert.Single(Application.OpenForms.OfType(Of ConfRegional.frm_Principal)())
    End Sub
End Class
