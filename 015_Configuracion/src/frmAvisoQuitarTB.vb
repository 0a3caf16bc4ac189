' A small notice window that is built from a supplied connection, drive and path, then colored,
' resized to a requested size, translated when the language is not "ES", and closed by its exit
' button.
Imports Utilidades

Public Class frmAvisoQuitarTB

    Private ColorTheme As Colorear
    Private oConn As OleDb.OleDbConnection
    Private cBd As OleDb.OleDbConnection
    Private cTamaño As Redimensionar
    Private oVariables As New VariablesIniciales
    Private cDisco As String
    Private cProc As String

    Private AlInicio As Double
    Private AlGeneral As Double

    Private cIdioma As String
    Private cVentanaAV As String
    Private cId As String
    Private oTraduccion As Utilidades.Idiomas

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String, ByVal posicion As Point, ByVal tamañofORM As Size)

        oConn = conexion
        cDisco = disco
        cProc = proc
        cVentanaAV = cDisco & cProc
        cIdioma = idiomaTrad
        cTamaño = tamaño
        ' The theme must exist before lanzarPrincipal, which colors the form through it; its key
        ' is the assembly name plus this form's full type name.
        ColorTheme = New Colorear(oConn, cDisco, cProc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        lanzarPrincipal(tamañofORM, posicion)
        Traducir()
    End Sub

    Private Sub Traducir()
        ' Forms in "ES" keep their designed text; any other language code is translated through
        ' the shared connection.
        If cIdioma <> "ES" Then
            oTraduccion = New Utilidades.Idiomas
            oTraduccion.TraducirFormulario(oConn, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)
        InitializeComponent()
        ColorTheme.ColorearFormulario(Me)
        ' Controls exist only after InitializeComponent, so scaling from the designed width and
        ' height to the requested size must follow it.
        cTamaño.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()

    End Sub

    Private Sub frmAvisoQuitarTB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor's coloring, so this bar color replaces the background it
        ' set.
        MyBase.BackColor = ColorTheme.ObtenerColor_Barras

    End Sub
End Class
