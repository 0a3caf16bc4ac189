' Builds and prepares a Windows Forms window for printing labels from a selection, and keeps a
' single shared copy of it through the Instance property. Either constructor sets the connection,
' disk and printer-name fields, opens the report connection, reads the product type filter from
' obtenerNombreBD, builds and sizes the controls in lanzarPrincipal, and then translates them.
' Both constructors finish by looking for either of two stored messages in the lower-cased
' connection string; a match switches to the alternate connection flag and a different status
' message.
Imports System.Drawing.Printing

Imports Utilidades
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ' ENCABEZADO DE LA CLASE
    ' **CLASE PRINCIPAL**
    ' Impresion de etiquetas a partir de lo seleccionado
    '-----------------------------------------------------------------------
    ' '**AQUI HACEMOS LAS VARIABLES PRIVADAS Y PUBLICAS**' 
    Private _connection As OleDbConnection
    Private _reportConnection As OleDbConnection
    Private _resizer As Redimensionar
    Private _colorizer As Utilidades.Colorear
    Private _initialVariables As New Utilidades.VariablesIniciales
    Private _disk As String
    Private _labelPrinterName As String
    Private _formWidth As Double
    Private _formHeight As Double
    Private _diskProcessor As String
    Private _translator As Utilidades.Idiomas
    Private _cutNumber As Long
    Private _productTypeFilter As String
    Private _labelIndex As Integer
    ''' <summary>
    ''' Field initializers run in declaration order, so _initialVariables is created before this
    ''' lookup uses it.
    ''' </summary>
    Private _statusMessage As String = _initialVariables.obtenerMensajeAdvertencia(1306)
    Private _useAltConnection As Boolean = False
    ''' <summary>
    ''' False only while controls are being created or translated; true the rest of the time.
    ''' </summary>
    Private _comboLoaded As Boolean = True
    Private _canModify As Boolean = True
    Private Shared _instance As frm_imprimiretiquetas
    Private _components As System.ComponentModel.IContainer

    'instrucciones para poder abrir una nueva ventana
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String) As frm_imprimiretiquetas
        Get
            ' Only the first call uses the arguments. Later calls bring the existing window to the
            ' front and return it unchanged.
            If (_instance Is Nothing) Then
                _instance = New frm_imprimiretiquetas(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property


    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)

        'declaracion de variables
        _connection = conexion
        ' Wraps the caller's connection rather than opening a new one, so this form shares it with
        ' the caller.
        _database = New ConexionBD(_connection)
        _disk = disco
        _labelPrinterName = proc
        _resizer = tamaño
        ' guardamos el idioma
        _tradLanguage = idiomaTrad

        ' Joins the two strings with no separator; for example, disk "D" and printer "X" give
        ' "DX".
        _diskProcessor = disco + _labelPrinterName

        'instrucciones primer arranque
        AbroConexionInformes()
        _productTypeFilter = obtenerNombreBD()
        lanzarPrincipal()
        TranslateForm()
        _cutNumber = -1

        ' LCase makes the match case-insensitive. Or evaluates both lookups, and either match is
        ' enough.
        If LCase(_database._conexion.ConnectionString).Contains(_initialVariables.obtenerMensajeAdvertencia(623)) Or LCase(_database._conexion.ConnectionString).Contains(_initialVariables.obtenerMensajeAdvertencia(632)) Then
            _useAltConnection = True
            _statusMessage = _initialVariables.obtenerMensajeAdvertencia(1327)
        End If

    End Sub
    Public Sub New()
        'declaracion de variables
        ObtenerDisco_Procesador(_disk, _labelPrinterName)
        _diskProcessor = _disk + _labelPrinterName
        AbroConexionInformes()
        ' Opens its own connection and then takes the raw OleDbConnection from it, so the later
        ' calls that need _connection run after this line.
        _database = ConexionBD.AbrirConexion()
        _connection = _database._conexion
        _productTypeFilter = obtenerNombreBD()
        ' The resizer is built only after _connection exists, because it needs that connection.
        _resizer = New Redimensionar(_connection, _disk, _labelPrinterName)

        lanzarPrincipal()
        TranslateForm()


        If LCase(_database._conexion.ConnectionString).Contains(_initialVariables.obtenerMensajeAdvertencia(623)) Or LCase(_database._conexion.ConnectionString).Contains(_initialVariables.obtenerMensajeAdvertencia(632)) Then
            _useAltConnection = True
            _statusMessage = _initialVariables.obtenerMensajeAdvertencia(1327)
        End If

    End Sub

    Private _database As ConexionBD

    Private _dataSet As DataSet = New DataSet

    Private _isLoaded As Boolean = False

    Private _searchText As String = ""
    'fin declaracion de variables

    Private _selectedId As Long = -1
    Private _labelHelper As Utilidades.Utilidades1
    Private _filterText As String
    Private _currentProductId As Long = 0
    Private _productNameSearch As String
    Private _filaSeleccionada As Integer
    Private _printText As String
    Private _stockSeleccionado As String
    Private _precioSeleccionado As String
    Private _cantidadEtiquetas As String
    Private _currentLabel As Etiqueta
    Private _copies2 As Integer = 1
    Private _totalLabels As Integer = 0
    Private _pageNumber As Integer = 1
    Private _cellIndex As Integer = 0
    Private _sumaCantidades As Integer = 0
    Private _pageIndex As Integer = 0

    Private _printMode As String
    Private _modeloEtiqueta As String
    Friend _gridLocation As System.Drawing.Point
    Friend _tamañoCajaCantidad As System.Drawing.Size
    Private _cutOption As String = ""
    Private _tradLanguage As String
    Public secuenciaCorte As String = ""
    Public puerto As String = ""

    Private _activeIndex As Integer = 0

    Public Sub lanzarPrincipal()
        _comboLoaded = False
        InitializeComponent()
        ' The colour settings key is the assembly name, a stored separator message and this form's
        ' full type name joined together.
        _colorizer = New Utilidades.Colorear(_connection, _disk, _labelPrinterName, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & _initialVariables.obtenerMensajeAdvertencia(472) & Me.GetType().ToString())
        _comboLoaded = True
        _colorizer.ColorearFormulario(Me)
        ' The stored dimensions become the target size. They are then overwritten with the size
        ' the form actually has after resizing.
        _resizer.ObtenerDimensiones(_formWidth, _formHeight)
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _formWidth, _formHeight, True)
        _formWidth = Me.Width
        _formHeight = Me.Height
        ' Whether the user may modify data is looked up by this form's Name.
        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
    End Sub

#Region "traduccion"

    ' cambiamos el idioma a los controles
    Private Sub TranslateForm()


        ' Translation runs only when the language differs from the stored message 475. Otherwise
        ' the captions stay as the designer set them.
        If _tradLanguage <> _initialVariables.obtenerMensajeAdvertencia(475) Then
            ' creamos el objeto traducir
            _comboLoaded = False

            _translator = New Utilidades.Idiomas()

            _translator.TraducirFormulario(_connection, Me)

            _comboLoaded = True

        End If

    End Sub

#End Region

End Class
