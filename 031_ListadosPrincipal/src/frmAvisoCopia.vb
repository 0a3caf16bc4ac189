' Shows a notice form that closes when its accept button is clicked. Building the form colors it
' and, for some languages, translates it. It also stores the text color in shared settings.
Imports ProgramSupport
Imports Utilidades

Public Class frmAvisoCopia
    Private scajero As Double
    Private sticket As Double
    Private pActivar_Bypass_Perfiles As Boolean
    Public Sub New()
        lanzarPrincipal()
    End Sub

    Sub lanzarPrincipal()
        InitializeComponent()

        ' The coloring object is keyed by assembly name, a string-table entry and this form's
        ' type. Load relies on it being assigned here.
        AppSettings.Colorear = New Colorear(AppSettings.ConexionTrabajo, AppSettings.Usuario, AppSettings.cPerfilUsuario, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & StringTable.GetString(41914) & Me.GetType().ToString)
        AppSettings.Colorear.ColorearFormulario(Me)
        Traduccion()
        AppSettings.ColorLetra = AppSettings.Colorear.Obtenercolorletra

    End Sub

    Private Sub Traduccion()
        ' Translation is skipped when the configured language equals this string-table entry.
        If AppSettings.Idioma <> StringTable.GetString(41490) Then
            AppSettings.TraductorLanguage = New Idiomas
            AppSettings.TraductorLanguage.TraducirFormulario(AppSettings.ConexionTrabajo, Me)
        End If
    End Sub


    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.Close()
    End Sub

    Private Sub frmAvisoCopia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so AppSettings.Colorear is already set.
        Me.BackColor = AppSettings.Colorear.ObtenerColor_Barras
    End Sub
End Class
