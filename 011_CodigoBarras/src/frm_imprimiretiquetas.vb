Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    'lugar comun
    Private cnnComun As OleDbConnection
    'lugar especifico
    Private cnnEspecifico As OleDbConnection

    'dimensionar el formulario 
    Private tamañoFormulario As Redimensionar

    'contiene los colores 
    Private pintarcolor As Colorear

    Private unidadDisco As String
    Private procedencia As String

    Private comp_km As Double
    Private comp_peso As Double

    Private idiomaTraducido As String
    ''' <summary>
    ''' Built in the constructor as unidadDisco + procedencia with no separator added, so disco has
    ''' to end with one: "D:\" and "Tienda" give "D:\Tienda".
    ''' </summary>
    Private rutaEmpresa As String
    Private nombreBD As String
    Private idioma As Idiomas
    ''' <summary>
    ''' Set to -1 in the constructor; any other value means an existing record is being edited.
    ''' </summary>
    Private codigoInternoEdicion As Long

    'variable que dará el identificador de la etiqueta
    Private letra As Integer

    'multiidioma, contiene el valor de traduccion segun el idioma
    Private idiomaTrad As String = Cadenas.Obtener(23475)

    ''' <summary>
    ''' Only set to True in the constructor, when the connection string matches one of the test
    ''' strings.
    ''' </summary>
    Private modoPruebas As Boolean = False
    Private existeArch As Boolean = True
    Private Shared instancia As frm_imprimiretiquetas
    Private primeraVez As Boolean = True

    Private components As System.ComponentModel.IContainer
    Friend WithEvents cantidad_sel As DataGridViewTextBoxColumn
    Friend WithEvents CodigoPrograma As DataGridViewTextBoxColumn
    Friend WithEvents Borrar2 As DataGridViewImageColumn
    Friend WithEvents CodigoInterno_sel As DataGridViewTextBoxColumn

    'variable de conexion dinamica
    Private conexion As OleDbConnection

    Private dsDatos As New System.Data.DataSet

    'variable que determina si estamos o no en modo espejo
    Private modoEspejo As Boolean = False

    Private nombreEtiqueta As String = ""

    'tiene el codigo interno de la etiqueta que se creo su transferencia
    Private codigoInternoDeUnaTrasnferencia As Long = -1

    Private codigoProducto As String
    Private totalEtiquetas As Long = 0
    Private nombreProducto As String
    Private tipoEtiqueta As Integer
    Private tallaProducto As String
    Private colorProducto As String
    Private precioProducto As String
    Private archivoEtiqueta As String

    Private etiquetaActual As Etiqueta

    ''' <summary>
    ''' Start values differ by base: row and page count from 1, column, counter and positions from
    ''' 0. Keep that in mind when resetting them between print runs.
    ''' </summary>
    Private filaActual As Integer = 1
    Private columnaActual As Integer = 0
    Private paginaActual As Integer = 1
    Private contadorEtiquetas As Integer = 0
    Private posicionX As Integer = 0
    Private posicionY As Integer = 0

    Private impresora As String
    Private rutaInforme As String

    Friend posicionInicial As System.Drawing.Point
    Friend tamañoInicial As System.Drawing.Size

    Private bloquesEtiqueta As String = ""
    Private filasEtiqueta As Integer = 0
    Private columnasEtiqueta As Integer = 0
    Private textoPredeterminado As String = Cadenas.Obtener(31327)

    Friend WithEvents objpanel_Imp As ObjetoPanel

    Private margenSuperior As Integer = 0
    Private margenIzquierdo As Integer = 0

    Public secuenciaCorte As String = ""
    Public puerto As String = ""

#End Region

    'lanza el formulario, con algunos elementos 
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)

        ' The form keeps a reference to the caller's connection rather than creating its own. The
        ' same object backs Me.conexion.
        cnnComun = conexion

        ' The same connection, under the name the rest of the screen reads it by. The test-mode
        ' check below reads its connection string.
        Me.conexion = Me.cnnComun

        'me guardo el trozo de la ruta, para generar mi propia BD de etiquetas
        'cargo mi disco sobre el que se irian todas mis estructuras 
        Me.unidadDisco = disco

        'cargo mi procedencia 
        Me.procedencia = proc

        'recibo el tamaño de mi formulario en esta variable 
        Me.tamaño = tamaño

        'recibo el idioma traducido 
        Me.idiomaTraducido = idiomaTrad

        'me cargo el disco de ejecucion hasta la empresa 
        Me.rutaEmpresa = Me.unidadDisco + Me.procedencia

        'abro las conexiones de consultas, productos, bases de datos que voy a usar
        AbroConexionInformes()

        ' Runs after AbroConexionInformes has opened the report connections and before
        ' lanzarPrincipal.
        nombreBD = obtenerNombreBD()

        'lanzo el principal
        lanzarPrincipal()

        'las entidades que tienen almacen movil 
        obtenerEntidadesMovil()

        'el codigo interno se inicializa a -1 y si cambio a otro valor es porque estoy modificando 
        Me.codigoInternoEdicion = -1

        ' LCase lowers only the connection string, so the two Cadenas values must be lower case to
        ' match. Or evaluates both sides; either match turns test mode on.
        If LCase(Me.conexion.ConnectionString).Contains(Cadenas.Obtener(7465)) Or LCase(Me.conexion.ConnectionString).Contains(Cadenas.Obtener(7474)) Then
            'si estoy en modo pruebas
            modoPruebas = True
            ' Me.idiomaTrad is the field, not the constructor parameter of the same name. The
            ' parameter went to idiomaTraducido above. Only in test mode is the field's initial
            ' value from Cadenas.Obtener(23475) replaced.
            Me.idiomaTrad = Cadenas.Obtener(23496)
        End If

    End Sub

End Class
