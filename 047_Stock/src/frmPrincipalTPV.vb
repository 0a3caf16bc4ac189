' Main menu form that fills the shared AppState with the database connection, the two lookup
' values, the resizer and the language before building its own controls. There are two ways in:
' one constructor takes every value from the caller, and the other obtains them itself and reads
' the default language from the database. Both constructors set MainConnection, _connection,
' Resizer, ConfigPath and CurrentLocale before calling lanzarPrincipal, which uses them to colour,
' resize and translate the form. Instance keeps one shared form, and the ResizeBegin handler keeps
' the base size current.
Imports Core
Imports Utilidades
Imports System.Data.OleDb
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipalTPV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are filled by ObtenerDimensiones, then overwritten with the form's size after the
    ''' first resize and again at each ResizeBegin.
    ''' </summary>
    Dim _baseWidth, _baseHeight As Double 'Estas variables guardan el tamaño que tenia el formulario cuando fue diseñado
    ''' <summary>
    ''' This is set only by the first Instance call; later calls reuse this form.
    ''' </summary>
    Private Shared _defaultInstance As frmPrincipalTPV
    ''' <summary>
    ''' This wraps the main connection; obtenerNombreBD reads its connection string, so it must be
    ''' assigned before that call.
    ''' </summary>
    Dim _connection As Utilidades.ConexionBD
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_menu As System.Windows.Forms.Panel
    Friend WithEvents PanelTPV As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdInventario As System.Windows.Forms.Button
    Friend WithEvents cmdRegularizacion As System.Windows.Forms.Button
    Friend WithEvents cmdEntrada As System.Windows.Forms.Button
    Friend WithEvents cmdPedidos As System.Windows.Forms.Button
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucion As System.Windows.Forms.Button
    Friend WithEvents cmdMovimientos As System.Windows.Forms.Button
    Friend WithEvents frEntradas As System.Windows.Forms.Panel
    Friend WithEvents cmdEntradaSinPedido As System.Windows.Forms.Button
    Friend WithEvents cmdPedidoPrevio As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents frConsInterno As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdCInterno As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PanelMelsaRex As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblNomComercialGS As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionPaneles As System.Windows.Forms.Panel
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents cmdAsistenteIA As System.Windows.Forms.Button
    Friend WithEvents AssemblyNameLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Takes the connection, lookup values, resizer and language from the caller. The wrapper is
    ''' created before obtenerNombreBD runs because that function reads _connection.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)

        'Inicializar todas las variables compartidas con los parametros 
        '********************************************************************
        AppState.MainConnection = conexion 'Conexion con la BD
        _connection = New ConexionBD(AppState.MainConnection)
        AppState.LookupTable = disco 'Disco Duro
        AppState.LookupKey = proc 'Procesador
        AppState.Resizer = tamaño 'Tamaño de la pantalla 
        AppState.ConfigPath = idiomaTrad 'Idioma al que hay que traducir
        ' Plain concatenation of the two lookup values, with no separator between them.
        AppState.ConnectionString = AppState.LookupTable + AppState.LookupKey
        AbroConexionInformes()
        AppState.CurrentLocale = obtenerNombreBD()
        '********************************************************************

        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Obtains every value itself. ObtenerDisco_Procesador is called with LookupTable and LookupKey
    ''' before they are passed to the new Redimensionar.
    ''' </summary>
    Public Sub New()
        ObtenerDisco_Procesador(AppState.LookupTable, AppState.LookupKey)
        _connection = ConexionBD.AbrirConexion
        AppState.MainConnection = _connection._conexion
        AppState.Resizer = New Redimensionar(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey)
        AppState.ConnectionString = AppState.LookupTable + AppState.LookupKey
        AbroConexionInformes()
        AppState.CurrentLocale = obtenerNombreBD()

        'Obtencion del idioma por defecto en BBDD
        AppState.ConfigPath = StringPool.GetString(949)
        ' Only the first row is read. If there is no row, ConfigPath keeps the default set just
        ' above; a null column also falls back to that default.
        Dim datareader_p As DataTableReader = _connection.ConsultaBD_DataTableReader(StringPool.GetString(28747))
        If datareader_p.Read Then
            AppState.ConfigPath = IIf(IsDBNull(datareader_p.Item(StringPool.GetString(28802))), StringPool.GetString(949), datareader_p.Item(StringPool.GetString(28802)))
        End If
        ' The reader is closed whether or not a row was read.
        datareader_p.Close()

        'lanza el frmprincipal
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' The arguments are used only when no form exists yet. Later calls ignore them and just bring
    ''' the existing form to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frmPrincipalTPV
        Get
            If _defaultInstance Is Nothing Then
                _defaultInstance = New frmPrincipalTPV(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _defaultInstance.Activate()
            End If
            Return _defaultInstance
        End Get

    End Property

    ''' <summary>
    ''' InitializeComponent must come first, because every step after it touches controls it
    ''' creates.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        ' When the locale contains the pooled marker, PanelMelsaRex is moved onto PanelTPV's
        ' position. The visibility of each panel is then read from resource flags.
        If AppState.CurrentLocale.Contains(StringPool.GetString(28815)) Then
            PanelMelsaRex.Location = PanelTPV.Location
            PanelTPV.Visible = CBool(EmbeddedResourceReader.ReadInt32(6772))
            PanelMelsaRex.Visible = CBool(EmbeddedResourceReader.ReadInt32(6776))
            lblNomComercialGS.Text = AppState.GetLocalizedText()
        End If

        Label1.Text = AppState.GetLocalizedText()

        ' The colouring key is the assembly name, a pooled separator and this form's full type
        ' name.
        AppState.Colorizer = New Utilidades.Colorear(AppState.MainConnection _
                                           , AppState.LookupTable _
                                           , AppState.LookupKey _
                                           , System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & StringPool.GetString(946) & Me.GetType.ToString)
        AppState.Colorizer.ColorearFormulario(Me)

        ' Loads the stored base size into the fields, which CambiarTamaño then receives along with
        ' the current size.
        AppState.Resizer.ObtenerDimensiones(_baseWidth, _baseHeight)

        AppState.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, _baseWidth, _baseHeight, CBool(EmbeddedResourceReader.ReadInt32(6780)))

        ' After resizing, the base becomes the form's resulting size, so a later scaling step
        ' starts from here rather than from the stored size.
        _baseWidth = Me.Width
        _baseHeight = Me.Height

        ' Called after resizing, so the translation runs on the final layout.
        Call applyIdiomaTranslation()


        ' Read after ColorearFormulario has run, so both colours reflect the applied colouring.
        ' PrimaryColor is taken from the exit button's border.
        AppState.SecondaryColor = AppState.Colorizer.Obtenercolorletra
        AppState.PrimaryColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub
    ''' <summary>
    ''' Translates only when ConfigPath differs from the same pooled default that the parameterless
    ''' constructor uses as its fallback.
    ''' </summary>
    Private Sub applyIdiomaTranslation()
        If AppState.ConfigPath <> StringPool.GetString(949) Then
            AppState.Language = New Utilidades.Idiomas
            AppState.Language.TraducirFormulario(AppState.MainConnection, Me)
        End If
    End Sub
#Region "Informes"
    ''' <summary>
    ''' The report connection string is two pooled fragments around the application's startup
    ''' folder. The connection is only created here, not opened.
    ''' </summary>
    Public Sub AbroConexionInformes()
        'Crear conexion con la BD de informes
        Dim CadenaConexion As String = StringPool.GetString(16478) + System.Windows.Forms.Application.StartupPath + StringPool.GetString(16571)
        AppState.BackupConnection = New OleDbConnection(CadenaConexion)
    End Sub
#End Region


    ''' <summary>
    ''' Takes the file name from the main connection's DataSource and splits it by a pooled
    ''' separator, with the limit, compare mode and chosen index read from resources. If the
    ''' connection string contains either pooled marker, the connection's Database property is used
    ''' instead. The result is returned in upper case.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim bd As String = ""
        bd = Split(System.IO.Path.GetFileName(AppState.MainConnection.DataSource), StringPool.GetString(27610), EmbeddedResourceReader.ReadInt32(6792), CType(EmbeddedResourceReader.ReadInt32(6796), CompareMethod))(EmbeddedResourceReader.ReadInt32(6800))
        If LCase(_connection._conexion.ConnectionString).Contains(StringPool.GetString(27120)) Or LCase(_connection._conexion.ConnectionString).Contains(StringPool.GetString(27129)) Then
            bd = AppState.MainConnection.Database
        End If
        Return UCase(bd)
    End Function

    ''' <summary>
    ''' Records the size at the start of each user resize, so the base fields hold the size in
    ''' effect before the change.
    ''' </summary>
    Private Overloads Sub onResizeBegin(sender As Object, e As EventArgs) Handles MyBase.ResizeBegin
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub
End Class
