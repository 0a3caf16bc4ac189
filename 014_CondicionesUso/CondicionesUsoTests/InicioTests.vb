' Tests the startup by part name. Both CondicionesUso screens are built through AbrirParte on a
' base in a new temporary folder, and each closes with its Salir button. An unknown name makes
' Main list the parts and fail, and AbrirParte returns Nothing. The screen built with no arguments
' throws when its database prompt is cancelled.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

''' <summary>El arranque abre las dos pantallas de CondicionesUso por su nombre.</summary>
Public Class InicioTests

    Private Shared Function BaseDatosNueva() As OleDbConnection
        ' A random folder for each call keeps the tests from sharing a base.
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
            ' CrearFormulario reads disco D1 and procesador P1 from this row.
            bd.GrabacionBD("INSERT INTO Parametro (disco, procesador) VALUES ('D1', 'P1')")
            Dim formulario As Form = Inicio.Programa.AbrirParte(parte, conexion)
            Assert.IsType(tipo, formulario)
            formulario.Show()
            Application.DoEvents()
            Assert.True(formulario.Visible)
            ' Searches nested containers too; indexing (0) throws if no cmd_Salir exists.
            CType(formulario.Controls.Find("cmd_Salir", True)(0), Button).PerformClick()
            Assert.True(formulario.IsDisposed)
        End Using
    End Sub

    ' Sin argumentos, la pantalla lee el equipo de BDCondicionesUso.mdb (en la carpeta de trabajo) y pide la base
    ' de datos: si el usuario cancela, no hay pantalla que abrir.
    <Fact>
    Public Sub Principal_SinArgumentos_CancelarLaBaseDeDatosNoLaCrea()
        Dim inicial = Environment.CurrentDirectory
        Dim carpeta = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(carpeta)
        File.WriteAllBytes(Path.Combine(carpeta, "BDCondicionesUso.mdb"), {})
        ' The screen looks for BDCondicionesUso.mdb in the working folder, which the Finally
        ' restores.
        Environment.CurrentDirectory = carpeta
        Try
            Using equipo As New OleDbConnection("Data Source=BDCondicionesUso.mdb")
                equipo.Open()
                Call New OleDbCommand("CREATE TABLE Variables_Colores (Disco TEXT, CodProc TEXT, LIngresar BIT, LFormulario BIT)", equipo).ExecuteNonQuery()
            End Using
            ' On each Idle event, this closes the newest modal form, which stands for the user
            ' cancelling the database prompt.
            Dim cancelar As EventHandler = Sub()
                                               Dim dialogo = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                                               If dialogo IsNot Nothing Then dialogo.Close()
                                           End Sub
            AddHandler Application.Idle, cancelar
            Try
                ' The constructor answers the cancel with OperationCanceledException.
                Assert.Throws(Of OperationCanceledException)(Function() New CondicionesUso.frmPrincipal())
            Finally
                RemoveHandler Application.Idle, cancelar
            End Try
        Finally
            Environment.CurrentDirectory = inicial
        End Try
    End Sub

    <Fact>
    Public Sub Main_ConUnNombreDesconocido_ListaLasPartesYFalla()
        Dim salida As New StringWriter()
        ' Main writes the list of parts to standard error and returns 2 when the name is unknown.
        Console.SetError(salida)
        Assert.NotEqual(0, Inicio.Programa.Main({"NoExiste"}))
        Assert.Contains("CondicionesUso", salida.ToString())
        ' With an unknown name, AbrirParte returns Nothing without opening any base, because the
        ' connection is opened only after a row matches.
        Assert.Null(Inicio.Programa.AbrirParte("NoExiste", Nothing))
    End Sub

    <Fact>
    Public Sub PrincipalTPV_ElBotonSalirCabeEnSuContenedor()
        Using conexion = BaseDatosNueva()
            Dim formulario As Form = Inicio.Programa.AbrirParte("CondicionesUsoTPV", conexion)
            formulario.Show()
            Application.DoEvents()
            Dim salir = formulario.Controls.Find("cmd_Salir", True)(0)
            ' Both rectangles are in the parent's client coordinates, so this holds only when the
            ' button lies wholly inside its container.
            Assert.True(salir.Parent.ClientRectangle.Contains(salir.Bounds))
            formulario.Close()
        End Using
    End Sub

End Class
