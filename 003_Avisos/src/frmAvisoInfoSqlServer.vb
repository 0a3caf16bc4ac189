' Sets up an information dialog bound to an OleDb connection. The constructor stores the
' connection, colors the form through Colorear (keyed by assembly name plus "/Administration/"
' plus this type's name), caches four theme colors, resizes the form, derives an upper-case
' database name and translates the form unless the language is "SP".
Imports System.Windows.Forms

Public Class frmAvisoInfoSqlServer
    Dim conexionFinal As OleDb.OleDbConnection
    Dim TamForm As Utilidades.Redimensionar
    Dim colorForms As Utilidades.Colorear
    Dim idioma As String
    Dim traduccion As Utilidades.Idiomas
    Dim anchoOriginal As Double
    Dim altoOriginal As Double
    Dim nomdb As String
    Dim contador As Integer
    Dim coloresForm(3) As Color

    ''' <summary>
    ''' Both buttons share this handler, so either one only closes the form.
    ''' </summary>
    Private Sub acep_Click(sender As Object, e As EventArgs) Handles Button2.Click, Button1.Click
        Me.Close()
    End Sub

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, _tam As Utilidades.Redimensionar, ByVal _idioma As String)
        ' La llamada a Designer es necesaria.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        conexionFinal = conexion
        colorForms = New Utilidades.Colorear(conexionFinal, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + "/Administration/" + Me.GetType().ToString())
        colorForms.ColorearFormulario(Me)
        'Inicializar colores
        asignacionColores()
        'REdimensionar
        _tam.ObtenerDimensiones(anchoOriginal, altoOriginal)
        _tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOriginal, altoOriginal, True)
        'Obtenemos el nombre de la BD 
        nomdb = obtenerNombreBD()
        'Componente idioma
        comprobarIdioma(_idioma)
    End Sub
    'Creamos un vector para cargar los colores 
    Private Sub asignacionColores()
        ' colorForms must already exist, so this runs after the constructor creates it.
        coloresForm(0) = colorForms.ObtenerColorPadre
        coloresForm(1) = colorForms.ObtenercolorHijo
        coloresForm(2) = colorForms.ObtenercolorNieto
        coloresForm(3) = colorForms.ObtenercolorBisNieto
    End Sub
    Public Function obtenerNombreBD() As String
        Dim temp As String = ""
        'Obtenemos el nombre de la BD a partir de la conexión
        temp = Split(IO.Path.GetFileName(conexionFinal.DataSource), "\")(0)
        ' The check ignores case, and a "database" or "initial catalog" key makes the connection's
        ' Database win over the file name.
        If LCase(conexionFinal.ConnectionString).Contains("database") _
                    Or LCase(conexionFinal.ConnectionString).Contains("initial catalog") Then
            temp = conexionFinal.Database
        End If
        'Devolvemos el nombre
        Return UCase(temp)
    End Function
    Private Sub comprobarIdioma(ByVal idioma As String)
        Dim login As Utilidades.ConexionBD
        login = New Utilidades.ConexionBD(conexionFinal)
        ' Any code other than "SP" translates the form.
        If idioma <> "SP" Then
            traduccion = New Utilidades.Idiomas
            traduccion.TraducirFormulario(conexionFinal, Me)
        End If
    End Sub


End Class
