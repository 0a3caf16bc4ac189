Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

''' <summary>El arranque abre las dos pantallas de CondicionesUso por su nombre.</summary>
Public Class InicioTests

    Private Shared Function BaseDatosNueva() As OleDbConnection
        Dim carpeta = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(carpeta)
        Return Inicio.Programa.AbrirBaseDatos(Path.Combine(carpeta, Inicio.Programa.BASE_DATOS))
    End Function

    <Theory>
    <InlineData("CondicionesUso", GetType(CondicionesUso.frmPrincipal))>
    <InlineData("CondicionesUsoTPV", GetType(CondicionesUso.frmPrincipalTPV))>
    Public Sub AbrirParte_CreaSuFormularioYSeCierra(parte As String, tipo As Type)
        Using conexion = BaseDatosNueva()
            Dim bd As New Utilidades.ConexionBD(conexion)
            bd.GrabacionBD("INSERT INTO Parametro (disco, procesador) VALUES ('D1', 'P1')")
            Dim formulario As Form = Inicio.Programa.AbrirParte(parte, conexion)
            Assert.IsType(tipo, formulario)
            formulario.Show()
            Application.DoEvents()
            Assert.True(formulario.Visible)
            CType(formulario.Controls.Find("cmd_Salir", True)(0), Button).PerformClick()
            Assert.True(formulario.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub Main_ConUnNombreDesconocido_ListaLasPartesYFalla()
        Dim salida As New StringWriter()
        Console.SetError(salida)
        Assert.NotEqual(0, Inicio.Programa.Main({"NoExiste"}))
        Assert.Contains("CondicionesUso", salida.ToString())
        Assert.Null(Inicio.Programa.AbrirParte("NoExiste", Nothing))
    End Sub

    <Fact>
    Public Sub PrincipalTPV_ElBotonSalirCabeEnSuContenedor()
        Using conexion = BaseDatosNueva()
            Dim formulario As Form = Inicio.Programa.AbrirParte("CondicionesUsoTPV", conexion)
            formulario.Show()
            Application.DoEvents()
            Dim salir = formulario.Controls.Find("cmd_Salir", True)(0)
            Assert.True(salir.Parent.ClientRectangle.Contains(salir.Bounds))
            formulario.Close()
        End Using
    End Sub

End Class
