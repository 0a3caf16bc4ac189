' Holds the state of the main window and prepares it in its constructors. Each constructor seeds
' its flags and counters from EmbeddedBinaryReader, creates a fresh DataSet and BindingSource, and
' sets up the disk, folder and resize values. Both then open the reports connection and store the
' result of obtenerNombreBD in _applicationMode. lanzarPrincipal and TranslateFormIfNeeded always
' run last. One constructor takes an open connection and a Redimensionar from its caller, while
' the parameterless one builds both itself.
Imports System.Data.OleDb
Imports Utilidades
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


#Region "Variables y Controles "
    Private _utilities As Utilidades.Utilidades1
    Private _settingA As Boolean
    Private _isEditAllowed As Boolean
    Private _settingC As Boolean
    Private _hasAdditionalFlag As Boolean
    Private _defaultDescription As String
    Private _maxRecords As Integer
    Private _database As Utilidades.ConexionBD
    Private _dataSet As DataSet
    Private _migration As Boolean
    Private _storeName As String
    Private _logId As Long
    Private _statusText As String
    Private _canModify As Boolean
    Private _isEditable As Boolean
    Private _currentRecordId As Long
    Private _lastMessage As String
    Private _currentPath As String
    Private _settingName As String
    ''' <summary>
    ''' Held as Long although it is loaded from a 32-bit read, so any Int32 value fits.
    ''' </summary>
    Private _currentRowIndex As Long
    Private _accentColor As System.Drawing.Color
    Friend WithEvents objpanel_Seccion As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Each form instance gets its own BindingSource from the constructor, so bindings are not
    ''' shared between windows.
    ''' </summary>
    Dim _bindingSource As BindingSource
    Dim _connection As OleDbConnection
    Private _reportsConnection As OleDbConnection
#End Region
    Dim _resizer As Redimensionar
    Dim _colorizer As Colorear
    Dim _initialVariables As VariablesIniciales
    Dim _configFilePath As String
    Dim _licenseKey As String
    Dim _formWidth As Double
    Dim _formHeight As Double
    Dim _translationLanguage As String
    Dim _connectionKey As String
    Dim _applicationMode As String
    'objeto para los idiomas
    Dim _languages As Idiomas
    ''' <summary>
    ''' Shared, so every frm_Principal instance sees the same reference; neither constructor assigns
    ''' it.
    ''' </summary>
    Private Shared _instance As frm_Principal
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents txtnombre As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtcodigo As TextBox
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents lblCodigo As Label
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents fr_botones As Panel
    Friend WithEvents fm_boton As Panel
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents lblMensajeEliminar As Label
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents cmdNuevo As Button
    Friend WithEvents cmdRecuperar As Button
    Friend WithEvents cmdUltimo As Button
    Friend WithEvents cmdSiguiente As Button
    Friend WithEvents cmdAnterior As Button
    Friend WithEvents cmdPrimero As Button
    Friend WithEvents cmd_Ayuda As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents Frame4 As Panel
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button
    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents panelSecciones As PanelTactil.PanelTactil
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblPos As Label
    Friend WithEvents bt_botonSig As Button
    Friend WithEvents bt_botonAnt As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdColor As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents fr_Separacion2 As Panel
    Friend WithEvents fr_Separacion1 As Panel
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents _dllLabel2 As Label


    '''<summary>
    '''Inicia una nueva instancia de la Ventana principal, permite seleccionar el formulario a abrir
    '''enviando a éste la conexión
    '''</summary>
    '''<param name="conexion">Conexión abierta de la base de datos</param>
    ''' <param name="disco">Almacena la letra del disco donde se encuentra instalado el
    ''' programaPadre </param>
    ''' <param name="proc">Nombre del directorio donde se encuentra la solución</param>
    ''' <param name="tamaño">Almacena el valor de la Resolución y la relación de aspecto</param>
    ''' <param name="idiomaTrad">Idioma traducido por defecto</param>
    ''' <remarks>
    ''' Llamada a:  AbroConexionInformes
    ''' </remarks>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        ' Each flag is read as an Int32 and compared with zero, so any nonzero value means True
        ' and only 0 means False; the offsets step by 4, one Int32 per field.
        _settingA = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1148) <> 0
        _isEditAllowed = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1152) <> 0
        _settingC = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1156) <> 0
        ' Unlike the flags, this value is kept as the raw integer with no conversion.
        _maxRecords = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1160)

        'variables que necesita la Libreria utilidades para el menu de manteimientos

        _dataSet = New DataSet
        _migration = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1164) <> 0
        _storeName = String.Empty
        _logId = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1168)
        '----------
        _statusText = String.Empty
        _canModify = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1172) <> 0
        _isEditable = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1176) <> 0
        _currentPath = String.Empty
        ' CStr turns the integer into its decimal text, so a stored 7 becomes "7".
        _settingName = CStr(EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1180))
        _currentRowIndex = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1184)
        _bindingSource = New BindingSource

        _initialVariables = New VariablesIniciales()

        ' The caller's connection is stored before any helper runs, so the later calls in this
        ' constructor can use _connection.
        Me._connection = conexion

        _configFilePath = disco
        _licenseKey = proc
        _resizer = tamaño
        _translationLanguage = idiomaTrad
        ' Plain concatenation with no separator: disco "D" and proc "X" give "DX".
        _connectionKey = _configFilePath & _licenseKey

        'abrimos la BD de informes
        AbroConexionInformes()
        _applicationMode = obtenerNombreBD()
        lanzarPrincipal()
        ' Translation comes after lanzarPrincipal, so it applies to the window in the state
        ' lanzarPrincipal leaves it in.
        TranslateFormIfNeeded()

    End Sub


    '''<summary>
    '''Constructor por defecto de la clase
    '''</summary>
    '''<remarks>
    '''</remarks>
    Public Sub New()
        ' Reads the same fields as the other constructor but from its own run of offsets, starting
        ' at 1188, so the two paths can start with different values.
        _settingA = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1188) <> 0
        _isEditAllowed = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1192) <> 0
        _settingC = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1196) <> 0
        _maxRecords = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1200)

        _dataSet = New DataSet
        _migration = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1204) <> 0
        _storeName = String.Empty
        _logId = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1208)
        '----------
        _statusText = String.Empty
        _canModify = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1212) <> 0
        _isEditable = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1216) <> 0
        _currentPath = String.Empty
        _settingName = CStr(EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1220))
        _currentRowIndex = EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1224)
        _bindingSource = New BindingSource
        _initialVariables = New VariablesIniciales()
        ' _configFilePath and _licenseKey are passed here before _connectionKey is built from them
        ' on the next line, so this call has to come first.
        ObtenerDisco_Procesador(_configFilePath, _licenseKey)
        _connectionKey = _configFilePath & _licenseKey
        AbroConexionInformes()
        ' In this path no connection is supplied, so CreoConexion runs before obtenerNombreBD and
        ' before the Redimensionar below, which reads _connection.
        CreoConexion()
        _applicationMode = obtenerNombreBD()

        'Creamos el nuevo Redimensionador
        _resizer = New Redimensionar(_connection, _configFilePath, _licenseKey)
        lanzarPrincipal()
        TranslateFormIfNeeded()

    End Sub


End Class
