' Declares the state of a form that works over an OleDb connection: the connection and its
' wrapper, disk and processor strings, resizing and colouring helpers, data containers, and fields
' that track a tree level, a selection, text positions and found tree nodes. The two constructors
' fill this state in different ways. One takes everything from the caller; the other obtains the
' disk and processor strings and opens its own connection. Both call lanzarPrincipal last.
Imports System.Data.OleDb
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmArbol
    Inherits System.Windows.Forms.Form

    Dim _conexion As OleDbConnection
    Dim _conexionBD As ConexionBD
    Private _Disco As String
    Private _Proc As String
    Private _Redimensionar As Redimensionar
    Dim _BD As String = ""
    Dim _RutaICO As String = ""
    Dim _RutaWork As String = ""
    Private _Colorear As Colorear
    Dim _porcentageScreenX As Double
    Dim _porcentageScreenY As Double
    Dim _Idioma As Idiomas
    Dim _IdiomaTrad As String
    Dim _NomTablasInternas As String
    Private Shared Instancia As frmArbol

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button17 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents Button35 As Button
    Friend WithEvents Button36 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button31 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button37 As Button
    Friend WithEvents btnMostrarTeclado As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button18 As Button

    Private dsDatos As DataSet
    Private dtDatos As DataTable
    Public lstCategoria As List(Of Categoria)
    Private _primeraCarga As Boolean = True
    ''' <summary>
    ''' The level counter starts at 1, not 0.
    ''' </summary>
    Private _nivel As Integer = 1
    Private _textoAux1 As String = ""
    Private _textoAux2 As String = ""
    Private _textoAux3 As String = ""
    ''' <summary>
    ''' The selection index starts at -1, which lies outside any zero-based index.
    ''' </summary>
    Private _indiceSeleccionado As Integer = -1
    Private _textoSeleccionado As String = ""
    Private _posicionInicio As Integer = 0
    Private _posicionFin As Integer = 0
    Private _textoLeido As String = ""
    Private _contador As Integer = 0
    Private _txtActivo As TextBox
    ''' <summary>
    ''' This list is created at declaration, so it is never Nothing when a constructor runs.
    ''' </summary>
    Private _nodosEncontrados As New List(Of TreeNode)

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)

        _conexion = conexion
        _Disco = disco
        _Proc = proc
        _Redimensionar = tamaño
        _IdiomaTrad = idiomaTrad
        ' The disk and processor strings are joined with no separator.
        _NomTablasInternas = _Disco + _Proc

        ' The wrapper is built from the caller's connection before obtenerNombreBD and
        ' lanzarPrincipal run.
        _conexionBD = New ConexionBD(_conexion)
        _BD = obtenerNombreBD()
        _Colorear = New Colorear(_conexion, _Disco, _Proc,
                                 System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType().ToString())
        lanzarPrincipal()
        ' Only this constructor calls variablesGlobales and sets _IdiomaTrad and
        ' _NomTablasInternas.
        variablesGlobales()

    End Sub
    Public Sub New()
        ObtenerDisco_Procesador(_Disco, _Proc)
        ' Here the direction is reversed: the wrapper opens the connection, and the form takes its
        ' connection from the wrapper.
        _conexionBD = ConexionBD.AbrirConexion()
        _conexion = _conexionBD._conexion
        ' This constructor builds its own Redimensionar instead of receiving one.
        _Redimensionar = New Redimensionar(_conexion, _Disco, _Proc)
        _Colorear = New Colorear(_conexion, _Disco, _Proc,
                                System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType().ToString())
        _BD = obtenerNombreBD()
        lanzarPrincipal()

    End Sub
End Class
