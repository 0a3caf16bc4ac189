Partial Public Class frm_Precios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form as 015 opens it: the connection, the disk and processor codes of the licence, the resizer
    ''' and the language. _selectedSupplier holds the database name that the load, help and tax change test.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        _dbConnection = conexion
        _licenseKey = disco
        _defaultLanguage = proc
        _resizer = tamaño
        _expirationInfo = idiomaTrad
        _database = New Utilidades.ConexionBD(conexion)
        _selectedSupplier = _database.obtenerNombreBD()
        InitializeComponent()
        _colorizer = New Utilidades.Colorear(conexion, disco, proc, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.Name)
    End Sub

    ''' <summary>
    ''' One form at a time: the arguments are used when it is first created; later calls bring it to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_Precios
        Get
            If _activeInstance Is Nothing Then
                _activeInstance = New frm_Precios(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _activeInstance.Activate()
            End If
            Return _activeInstance
        End Get
    End Property
End Class
