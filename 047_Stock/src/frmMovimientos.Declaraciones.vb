' Partial form class whose constructor builds the screen and then adapts it. lanzarPrincipal
' creates the controls, applies colors, resizing and translation, and stores shared colors in
' Core.AppState. When consumoInterno is set, the form is retitled, several buttons get stored
' visibility flags, other buttons take their positions and gridStock moves up. A connection-string
' check then updates _isAccessDatabase and _currentFilter. Instance hands out one shared form.
Imports Utilidades


Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    Private _consumoInterno As Boolean = Core.EmbeddedResourceReader.ReadInt32(6168) <> 0
    Private _currentFilter As String = Core.StringPool.GetString(27099)
    Private _isAccessDatabase As Boolean = Core.EmbeddedResourceReader.ReadInt32(6172) <> 0
    Private _menuButtons As New List(Of Button)
    Public numDecimales As Integer = Core.EmbeddedResourceReader.ReadInt32(6176)
    Private _database As New ConexionBD(Core.AppState.MainConnection)

#End Region

    Public Sub New(ByVal consumoInterno As Boolean, ByVal titulo As String)

        Core.AppState.ConnectionString = Core.AppState.LookupTable & Core.AppState.LookupKey

        ' Must run before any control is touched, since InitializeComponent creates lblTitulo, the
        ' buttons and gridStock.
        lanzarPrincipal()

        _consumoInterno = consumoInterno

        If _consumoInterno = True Then
            lblTitulo.Text = titulo
            Me.Text = titulo
            cmdEntradas.Visible = Core.EmbeddedResourceReader.ReadInt32(6180) <> 0
            cmdVentas.Visible = Core.EmbeddedResourceReader.ReadInt32(6184) <> 0
            cmdDevVentas.Visible = Core.EmbeddedResourceReader.ReadInt32(6188) <> 0
            cmdInventarios.Visible = Core.EmbeddedResourceReader.ReadInt32(6192) <> 0
            cmdDevProv.Visible = Core.EmbeddedResourceReader.ReadInt32(6196) <> 0
            cmdRegularizaciones.Visible = Core.EmbeddedResourceReader.ReadInt32(6200) <> 0
            ' Measured before cmdTraspasos moves, because afterwards both Tops match and the gap
            ' would be zero. For example, Tops of 200 and 40 give 160, so gridStock rises by 160.
            Dim resta As Single = cmdTraspasos.Top - cmdEntradas.Top
            cmdTraspasos.Location = cmdEntradas.Location()
            cmdDevConsumo.Location = cmdVentas.Location()
            cmdBajaConsumo.Location = cmdDevVentas.Location()
            cmdStock.Location = cmdRegularizaciones.Location()
            gridStock.Top = CInt(gridStock.Top - resta)
            cmdValInventarios.Visible = Core.EmbeddedResourceReader.ReadInt32(6204) <> 0
        End If
        ' LCase makes the match case-insensitive, and Or evaluates both Contains calls.
        If LCase(_database._conexion.ConnectionString).Contains(Core.StringPool.GetString(27120)) Or LCase(_database._conexion.ConnectionString).Contains(Core.StringPool.GetString(27129)) Then
            _isAccessDatabase = Core.EmbeddedResourceReader.ReadInt32(6208) <> 0
            _currentFilter = Core.StringPool.GetString(27144)
        End If
    End Sub

    Public Shared ReadOnly Property Instance(ByVal consumoInterno As Boolean, ByVal titulo As String) As frmMovimientos
        Get
            ' A new form is built only when _defaultInstance is the same reference as
            ' Core.CurrentFrmMovimientos.Value. Otherwise the existing form is activated and both
            ' arguments are ignored.
            If _defaultInstance Is Core.CurrentFrmMovimientos.Value Then
                _defaultInstance = New frmMovimientos(consumoInterno, titulo)
            Else
                _defaultInstance.Activate()
            End If
            Return _defaultInstance
        End Get
    End Property

    Public Sub lanzarPrincipal()
        InitializeComponent()
        Core.AppState.Colorizer = New Colorear(Core.AppState.MainConnection, Core.AppState.LookupTable, Core.AppState.LookupKey, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & Core.StringPool.GetString(946) & Me.GetType().ToString())
        Core.AppState.Colorizer.ColorearFormulario(Me)
        Core.AppState.Resizer.ObtenerDimensiones(_formWidth, _formHeight)
        ' Resizes from the current size toward the dimensions read just before. The fields then
        ' take the resulting size.
        Core.AppState.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, _formWidth, _formHeight, Core.EmbeddedResourceReader.ReadInt32(2088) <> 0)
        _formWidth = Me.Width
        _formHeight = Me.Height
        ApplyTranslation()
        Core.AppState.SecondaryColor = Core.AppState.Colorizer.Obtenercolorletra
        ' Read after ColorearFormulario has run on the form.
        Core.AppState.PrimaryColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub ApplyTranslation()
        ' Translation is skipped when ConfigPath equals the pooled string.
        If Core.AppState.ConfigPath <> Core.StringPool.GetString(949) Then
            Core.AppState.Language = New Idiomas()
            Core.AppState.Language.TraducirFormulario(Core.AppState.MainConnection, Me)
        End If
    End Sub
End Class
