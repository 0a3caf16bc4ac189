Imports System.Data.OleDb

Partial Class frm_ProdElaborado
    Inherits System.Windows.Forms.Form

    ' Lo que cierra la ficha deja vacía la ventana única.
    Private Shared ReadOnly c_salir As frm_ProdElaborado = Nothing

    ''' <summary>La ficha de productos elaborados, con la conexión y los datos que se dan a frm_Principal.</summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                   ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        InitializeComponent()
        _dbConnection = conexion
        _dataSource = disco
        _initialName = proc
        _selectedSection = disco & proc ' el terminal, como en frm_Principal
        _resizer = tamaño
        _licenseKey = idiomaTrad
        _mainForm = New Principal
        _productsSource = New BindingSource
        _ingredientsSource = New BindingSource
        _colorizer = New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ConfRegional.HerramientasVarias.NombreTabla & Me.GetType.ToString)
        AddHandler Me.Load, AddressOf OnFormLoad
        AddHandler Me.Load, AddressOf CheckLicenseOnLoad
        AddHandler Me.FormClosing, AddressOf ResetActiveInstance
    End Sub

    ''' <summary>Una sola ficha de elaborados abierta, como la de frm_Principal.</summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                             ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_ProdElaborado
        Get
            If _activeInstance Is Nothing OrElse _activeInstance.IsDisposed Then
                _activeInstance = New frm_ProdElaborado(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _activeInstance.Activate()
            End If
            Return _activeInstance
        End Get
    End Property

    ''' <summary>Un producto nuevo necesita nombre, código y sección.</summary>
    Private Function comprobarDatos() As Boolean
        Return txtnombre.Text.Length > 0 AndAlso txtcodigo.Text.Length > 0 AndAlso cbSeccion.SelectedIndex > -1
    End Function

End Class
