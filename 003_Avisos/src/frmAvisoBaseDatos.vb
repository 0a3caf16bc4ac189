Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Utilidades

''' <summary>
''' Formulario de Avisos 
''' </summary>
''' <remarks></remarks>
Public Class frmAvisoBaseDatos
    'Conexion con la base de datos
    Private conexionAccess As OleDbConnection
    'Objeto para redimensionar el formulario en tiempo de ejecucion
    Private redimensionador As Redimensionar
    'Objeto para colorear el formulario
    Private colorear As Colorear
    'Idioma
    Private idioma As String
    'Para traducir
    Private TraductorIdiomas As Idiomas
    'Ancho
    Private _grabar_ancho As Double
    'Alto
    Private _grabar_alto As Double
    'Nombre de la base de datos
    Private baseDatos As String
    'Disco de grabacion
    Private disco As String
    'Nombre del proceso
    Private proceso As String
    'Contador de resaltado
    Dim contRes As Integer = 0
    'Colores contadores
    Dim arrayColores(3) As Color


    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="conexion">Conexion con la base de datos</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Redimensionar, ByVal _idioma As String)
        'Llamada al constructor padre
        InitializeComponent()

        'Obtenemos y almacenamos la conexion existente y el disco de grabacion
        conexionAccess = conexion
        ' Me. is needed here because the parameter disco hides the field of the same name; both
        ' values are kept so cmdComprar_Click can pass them to the purchase information window.
        Me.disco = disco
        Me.proceso = proc

        'Inicializamos el Objeto para redimensionar el formulario
        redimensionador = _tam

        'Establecemos el idioma
        idioma = _idioma

        'Creamos e iniciamos el colorear
        colorear = New Colorear(conexionAccess, disco, proc, Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)
        ' colorear must exist before asignarColores runs, since that reads its colours.
        colorear.ColorearFormulario(Me)

        'Configuramos los colores
        asignarColores()

        'Obtenemos las dimensiones guardadas
        _tam.ObtenerDimensiones(_grabar_ancho, _grabar_alto)

        'Redimensionamos el formulario (por si tiene que ser mas grande que el tamaño inicial)
        _tam.CambiarTamaño(Me, Width, Height, _grabar_ancho, _grabar_alto, False)

        'Nombre de la base de datos
        baseDatos = obtenerNombreBD()

        'Traducimos el formulario
        establecerIdioma(_idioma)
    End Sub

    ''' <summary>
    ''' Configuramos los colores
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub asignarColores()
        'ASIGNACION COLORES
        arrayColores(0) = colorear.ObtenerColorPadre
        ' Indices 0 to 3 fill all four slots of arrayColores, in the order Padre, Hijo, Nieto,
        ' BisNieto.
        arrayColores(1) = colorear.ObtenercolorHijo
        arrayColores(2) = colorear.ObtenercolorNieto
        arrayColores(3) = colorear.ObtenercolorBisNieto
    End Sub

    ''' <summary>
    ''' Obtenemos el nombre de la base de datos
    ''' </summary>
    ''' <returns>Nombre de la base de datos</returns>
    ''' <remarks></remarks>
    Public Function obtenerNombreBD() As String
        ' Reads conexionAccess, so the connection must be set before this is called. Only the text
        ' before the first dot is kept, so "clientes.mdb" gives "CLIENTES" and "clientes.v2.mdb"
        ' gives "CLIENTES" too; a name with no dot is returned whole.
        Dim nombreBD As String = ""
        'Nombre del fichero
        nombreBD = Split(System.IO.Path.GetFileName(conexionAccess.DataSource), ".")(0)

        'Lo devolvemos en mayusculas
        Return UCase(nombreBD)
    End Function

    ''' <summary>
    ''' Establecemos el idioma del programa
    ''' </summary>
    ''' <param name="idioma">Cadena de texto con el idioma seleccionado por el usuario</param>
    ''' <remarks></remarks>
    Private Sub establecerIdioma(idioma As String)
        'Obtenemos el disco de grabación
        Dim dc As ConexionBD = New ConexionBD(conexionAccess)
        ' For "ES_es" the form is left untranslated; the comparison is case-sensitive, so "es_ES"
        ' is translated.
        If idioma <> "ES_es" Then
            'Establecemos el idioma
            TraductorIdiomas = New Idiomas
            TraductorIdiomas.TraducirFormulario(conexionAccess, Me)

        End If
    End Sub

    ''' <summary>
    ''' Comprar información de la base de datos
    ''' </summary>
    ''' <param name="sender">Botón "Comprar"</param>
    ''' <param name="e">Evento disparador</param>
    ''' <remarks></remarks>
    Private Sub cmdComprar_Click(sender As Object, e As EventArgs) Handles cmdComprar.Click

        'Creamos el formulario
        Dim fInfoSqlServer As frmAvisoInfoSqlServer = New frmAvisoInfoSqlServer(conexionAccess, Me.disco, Me.proceso, Me.redimensionador, Me.idioma)

        'Lanzamos el formulario modal
        Dim resultado As DialogResult = fInfoSqlServer.ShowDialog()

    End Sub

    ''' <summary>
    ''' Cerrar Formulario
    ''' </summary>
    ''' <param name="sender">Botón Cerrar</param>
    ''' <param name="e">Evento disparador</param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Cerramos el formulario
        Me.Close()
    End Sub

End Class
