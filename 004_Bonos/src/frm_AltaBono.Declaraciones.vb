' Sets up the bono entry form. Field defaults come from application settings and stored values,
' and a shared accessor hands out a single form instance. The constructor opens the database,
' builds the colouring helper, then lays out and sizes the form.
Imports App
Imports Utilidades

Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form

    Private _formatoFecha As String = LTrim(My.Settings.Bono_Serie)
    Private _isActive As Boolean = ResourceBlob.ReadInt32(3844) <> 0
    Private _isLoading As Boolean = ResourceBlob.ReadInt32(3848) <> 0
    Private _filterText As String = ""
    Private _currentBonoNumber As Integer = My.Settings.Bono_Ultimo
    Private _searchText As String = ""
    Private _bindingSource As BindingSource = New BindingSource
    Private _codigoSeleccionado As Integer = ResourceBlob.ReadInt32(3856)


    Public Shared ReadOnly Property Instance(tipo As String) As frm_AltaBono
        Get
            ' An existing form is only brought to the front, so a different tipo passed here is
            ' not applied to it.
            If _currentForm Is Nothing Then
                _currentForm = New frm_AltaBono(tipo)
            Else
                _currentForm.Activate()
            End If
            Return _currentForm
        End Get
    End Property



    Public Sub New(ByVal tipo As String)

        _database = New ConexionBD(cadena)
        ' This must be created before lanzarPrincipal, which colours the form through it.
        _buttonColors = New Colorear(cadena, usuario, nombreRed, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "\" & Me.GetType.ToString)

        lanzarPrincipal()
        Me._bonoType = tipo

        ' If the lower-cased connection string contains either marker, the flag is taken from
        ' settings and the value read from Bono_Serie is cleared.
        If LCase(_database._conexion.ConnectionString).Contains("a0730") Or LCase(_database._conexion.ConnectionString).Contains("caja-p") Then
            _isActive = My.Settings.Bono_Numero
            _formatoFecha = ""
        End If
    End Sub

    Public Sub lanzarPrincipal()


        InitializeComponent()

        _buttonColors.ColorearFormulario(Me)

        FormLayout.ObtenerDimensiones(_baseWidth, _baseHeight)
        FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, _baseWidth, _baseHeight, My.Settings.Tamaño)
        ' The scaled size replaces the base dimensions.
        _baseWidth = Me.Width
        _baseHeight = Me.Height

        AppServices.Redimensionar(Me)

    End Sub


End Class
