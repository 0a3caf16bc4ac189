Imports System.Windows.Forms
Imports CambioIdiomas

Public Class CambioIdiomasTests
    Inherits PruebaConBaseDatos

    ' Cambiar y borrar el idioma graban con ConexionBD.Update_BD_Local, que recibe la sentencia UPDATE entera; crear
    ' un idioma graba su fila con Insert_BD_Local (abajo).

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

    <Fact>
    Public Sub Bandera_AbreLaConfiguracionRegional()
        Dim f = Abrir("Ingles")
        Dim bandera = Ctl(Of PictureBox)(f, "Bandera")

        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bandera, {EventArgs.Empty})
        Application.DoEvents()

        Assert.Single(Application.OpenForms.OfType(Of ConfRegional.frm_Principal)())
    End Sub
    ' En una base nueva, abrir crea las traducciones: el español, con su recuadro, y la entrada por defecto, que es él.
    ' Un idioma nuevo se graba como una fila de su código con la traducción base, y sale al volver a abrir.
    <Fact>
    Public Sub BaseNueva_CreaElEspañolYUnIdiomaNuevoSaleAlVolverAAbrir()
        Dim abrir = Function() As frm_Idiomas
                        Dim f As New frm_Idiomas(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "Trad_Español")
                        f.Show()
                        Application.DoEvents()
                        Return f
                    End Function
        Dim primera = abrir()
        Assert.Equal({"Trad_Español"}, Recuadros(primera).Select(Function(o) o.TextoLabel))
        Assert.Equal("Trad_Español", Leer("SELECT Valor FROM Traducciones WHERE Codigo = 'Trad_Por_Defecto'"))

        ' Su fichero de idioma se crea en la carpeta de idiomas del programa, que aquí es la del anfitrión de las pruebas.
        Dim idiomas As String = IO.Path.Combine(Application.StartupPath, "bin", "Idiomas")
        Dim habia As Boolean = IO.Directory.Exists(idiomas)
        IO.Directory.CreateDirectory(idiomas)
        Ctl(Of Button)(primera, "cmdNuevo").PerformClick()
        Ctl(Of TextBox)(primera, "txtNuevoIdioma").Text = "Aleman"
        Try
            Assert.Equal({"Nuevo idioma"}, Contestar("OK", Sub() Ctl(Of Button)(primera, "cmdAceptarTraduccion").PerformClick()))
            Assert.True(IO.File.Exists(IO.Path.Combine(idiomas, "Aleman.xml")))
        Finally
            IO.File.Delete(IO.Path.Combine(idiomas, "Aleman.xml"))
            If Not habia Then IO.Directory.Delete(IO.Path.Combine(Application.StartupPath, "bin"), True)
        End Try
        Assert.True(primera.IsDisposed)
        Assert.Equal("Trad_Español", Leer("SELECT Valor FROM Traducciones WHERE Codigo = 'Aleman'"))
        Assert.Equal({"Aleman", "Trad_Español"}, Recuadros(abrir()).Select(Function(o) o.TextoLabel).OrderBy(Function(t) t))
    End Sub

    ' Al abrir, el fichero de la traducción guardada que aún no existe se crea vacío y queda libre para escribirlo.
    <Fact>
    Public Sub Abrir_CreaElFicheroDeLaTraduccionGuardadaYLoDejaLibre()
        Ejecutar("INSERT INTO Parametros (Codigo, Valor) VALUES ('IDIOMA_TRADUCCION', 'Aleman')")
        Dim idiomas As String = IO.Path.Combine(Application.StartupPath, "bin", "Idiomas")
        Dim habia As Boolean = IO.Directory.Exists(idiomas)
        IO.Directory.CreateDirectory(idiomas)
        Try
            Abrir("Ingles")
            IO.File.WriteAllText(IO.Path.Combine(idiomas, "Aleman.xml"), "<Idioma/>")
        Finally
            IO.File.Delete(IO.Path.Combine(idiomas, "Aleman.xml"))
            If Not habia Then IO.Directory.Delete(IO.Path.Combine(Application.StartupPath, "bin"), True)
        End Try
    End Sub
End Class
