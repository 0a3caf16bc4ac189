Imports System.Data
Imports System.Data.OleDb
Imports Utilidades.ConexionBD
Imports Holders

Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    Dim _dateFormat As String = My.Settings.Autorizacion_Cobro
    Dim _showTouchKeyboardButton As Boolean = My.Settings.MostrarBotonTecladoTactil
    Private _selectedDebtId As Long = 0
    Private _selectedClientCode As Long = 0
    Private _bindingSource As New System.Windows.Forms.BindingSource
    Private _clientId As Long = 0
    Private _selectedDebtAmount As Double = 0
    Private _clientName As String = ""
    Private _allowExport As Boolean = False

    ''' <summary>
    ''' Only one form is kept. Once it exists, later calls just bring it to the front and ignore
    ''' their arguments.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String, clienteCaja As Long) As frmClientesConDeuda
        Get
            If _defaultInstance Is Nothing Then
                _defaultInstance = New frmClientesConDeuda(conexion, disco, proc, tamaño, idiomaTrad, clienteCaja)
            Else : _defaultInstance.Activate()
            End If
            Return _defaultInstance
        End Get
    End Property
    ''' <summary>
    ''' Constructor sin parámetros: obtiene la conexión, el disco y la carpeta de la aplicación por sí mismo.
    ''' </summary>
    Public Sub New()
        ' Disco and Procesador must be filled first, because the resizer, the colouring and
        ' RutaAplicacion below are built from them.
        ObtenerDisco_Procesador(AppState.Disco, AppState.Procesador)
        AppState.Database2 = Utilidades.ConexionBD.AbrirConexion()
        AppState.Connection = AppState.Database2._conexion
        AppState.FormResizer = New Utilidades.Redimensionar(AppState.Connection, AppState.Disco, AppState.Procesador)
        _colorizer = New Utilidades.Colorear(AppState.Connection, AppState.Disco, AppState.Procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        AppState.RutaAplicacion = AppState.Disco & AppState.Procesador
        AbroConexionInformes()
        AppState.NombreBD = obtenerNombreBD()
        ' Idioma starts empty, so a missing empresa row or a null razonSocialeditada leaves the
        ' form untranslated.
        AppState.Idioma = ""
        Dim dt As Data.DataTableReader = AppState.Database2.ConsultaBD_DataTableReader("select razonSocialeditada from empresa")
        If dt.Read Then AppState.Idioma = IIf(IsDBNull(dt.Item("razonSocialeditada")), "", dt.Item("razonSocialeditada"))
        ' This must run after Idioma is set, since ApplyTranslation reads it.
        lanzarPrincipal()
        ' The match is a case-insensitive substring of the connection string, so any connection
        ' string containing "servidorpos" or "localdatabase" takes the local settings.
        If LCase(AppState.Database2._conexion.ConnectionString).Contains("servidorpos") Or LCase(AppState.Database2._conexion.ConnectionString).Contains("localdatabase") Then
            _showTouchKeyboardButton = My.Settings.MostrarBotonTecladoTacti_Local
            _dateFormat = My.Settings.Autorizacion_Cobro_Local
        End If
    End Sub
    ''' <summary>
    ''' Este constructor pasa todas las propiedades de fuera hacia dentro. En los parámetros se crean las variables 
    ''' necesarias para utilizarlas en todo el programa.
    ''' </summary>
    ''' <param name="conexion">conexión a la base de datos</param>
    ''' <param name="disco">disco donde se encuentra la aplicación</param>
    ''' <param name="proc">dentro de disco donde está la carpeta con el exe de la aplicación</param>
    ''' <param name="tamaño">Tamaño del formulario para que se redimensione al cambiar de resolución de pantalla</param>
    ''' <param name="idiomaTrad">Literal del idioma seleccionado</param>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String, clienteCaja As Long)

        AppState.Connection = conexion
        AppState.Database2 = New Utilidades.ConexionBD(AppState.Connection)
        AppState.Disco = disco
        AppState.Procesador = proc
        _colorizer = New Utilidades.Colorear(AppState.Connection, AppState.Disco, AppState.Procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        AppState.FormResizer = tamaño
        AppState.Idioma = idiomaTrad
        AppState.RutaAplicacion = AppState.Disco & AppState.Procesador
        AbroConexionInformes()
        AppState.NombreBD = obtenerNombreBD()
        lanzarPrincipal()
        ' CargarDatosIniciales has already run inside lanzarPrincipal, so it sees this code as 0.
        _selectedClientCode = clienteCaja
        If LCase(AppState.Database2._conexion.ConnectionString).Contains("servidorpos") Or LCase(AppState.Database2._conexion.ConnectionString).Contains("localdatabase") Then
            _showTouchKeyboardButton = My.Settings.MostrarBotonTecladoTacti_Local
            _dateFormat = My.Settings.Autorizacion_Cobro_Local
        End If

    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()
        _colorizer.ColorearFormulario(Me)
        ' This fills the base size, scales the form from it, and then keeps the scaled size as the
        ' new base for later resizes.
        AppState.FormResizer.ObtenerDimensiones(_baseWidth, _baseHeight)
        AppState.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, _baseWidth, _baseHeight, False)
        _baseWidth = Me.Width : _baseHeight = Me.Height
        ApplyTranslation()
        CargarDatosIniciales()
        ' This is read after ColorearFormulario, so it takes the colour set for this form.
        AppState.ColorBordesBONMasCLARO = _colorizer.Obtenercolorletra
        cmd_Salir.FlatAppearance.BorderColor = AppState.ColorBordesBONMasCLARO

    End Sub

    ''' <summary>
    ''' Traduce el formulario cuando hay un idioma seleccionado
    ''' </summary>
    Private Sub ApplyTranslation()
        If AppState.Idioma <> "" Then
            AppState.Traductor = New Utilidades.Idiomas
            AppState.Traductor.TraducirFormulario(AppState.Connection, Me)
        End If
    End Sub


    ''' <summary>
    ''' Retornará el nombre de la base de Datos utilizada
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim db As String = ""
        ' This keeps only the file name of the data source. For example, "C:\datos\tienda.mdb"
        ' gives "TIENDA.MDB".
        db = Split(System.IO.Path.GetFileName(AppState.Connection.DataSource), "\")(0)
        If LCase(AppState.Database2._conexion.ConnectionString).Contains("servidorpos") Or LCase(AppState.Database2._conexion.ConnectionString).Contains("localdatabase") Then
            ' For server connections the name comes from the catalog, not from the data source.
            db = AppState.Connection.Database
        End If
        Return UCase(db)
    End Function
    Public Sub AbroConexionInformes()
        Dim mstrconexion As String
        ' The path depends on the exe folder. For example, "C:\App" gives "C:\App\datos\joyas".
        ' The connection is only created here, not opened.
        mstrconexion = "provider=Microsoft.Jet.OLEDB.4.0;data source=" & Application.StartupPath & "\datos\joyas"
        AppState.connectJoyas = New OleDb.OleDbConnection(mstrconexion)
    End Sub


End Class
