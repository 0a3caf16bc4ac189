' Shows an update notice that slides up into place, displays the stored program version and the
' database version, and then either launches an external updater or closes itself with a sliding
' animation. Either constructor fills the shared AppGlobals values (database wrapper, colour
' theme, utilities, language code, version strings), which the Load handler, the queries and the
' update launcher read later. The program version is stored in AppGlobals.ErrorMessage and the
' database version in AppGlobals.StatusMessage. BBDDActualizada compares the two, so
' ObtenerVersion must run before it. After Load, control passes from tmrAbrir to tmrEspera and
' then through cmdSalir_Click to tmrCerrar, unless a button or Shown closes the form first.
Imports Utilidades
Imports System.IO
Imports System.Data.OleDb
Imports AppCore

Namespace Actualizaciones
Public Class frmAviso
    ''' <summary>
    ''' Single shared instance. It is cleared before every self-close in tmrCerrar_Tick,
    ''' cmdActualizar_Click and frmAviso_Shown, so that the next Instance call builds a new form.
    ''' </summary>
    Private Shared _Inst As frmAviso
    ''' <summary>
    ''' Final top and height captured in Load before the form is collapsed. tmrAbrir grows the form
    ''' back to exactly these values.
    ''' </summary>
    Dim _Top, _Height As Integer
    ''' <summary>
    ''' Starts from an embedded flag, and either constructor may overwrite it after BBDDActualizada
    ''' runs. frmAviso_Shown reads it to decide whether the form closes at once.
    ''' </summary>
    Dim soloInformativo As Boolean = EmbeddedData.ReadInt32(1472) <> 0

    ''' <summary>
    ''' Finds the data folder and user by itself instead of receiving them from a caller. Because
    ''' DameDiscoyProc takes ByRef arguments, VB copies its results back into the two AppGlobals
    ''' properties when the call returns.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        DameDiscoyProc(AppGlobals.DataFolder, AppGlobals.CurrentUser)

        ' Opens a database of its own, and Connection is taken from that wrapper so both refer to
        ' the same connection object.
        AppGlobals.Database = ConexionBD.AbrirConexion()
        AppGlobals.Connection = AppGlobals.Database._conexion

        ' ReportTitle is the key that ObtenerVersion, ObtenerCaducidad, versionActual and
        ' ApuntaFechaVersion put into their queries, so it must be set before any of them runs.
        AppGlobals.ReportTitle = AppGlobals.DataFolder & AppGlobals.CurrentUser

        ' Needs Connection to be set already, because the language code is derived from that
        ' connection's data source or database name.
        AppGlobals.LanguageCode = ObtenerFichero_bd()

        ' The resizer, colour theme and utilities are built from the folder, user and language
        ' code set above, so these lines must stay after them.
        AppGlobals.Resizer = New Redimensionar(AppGlobals.Connection, AppGlobals.DataFolder, AppGlobals.CurrentUser)
        AppGlobals.ColorTheme = New Colorear(AppGlobals.Connection, AppGlobals.DataFolder, AppGlobals.CurrentUser, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & StringResources.GetString(3892) & Me.GetType().ToString)
        AppGlobals.Utilities = New Utilidades1(AppGlobals.Database, AppGlobals.DataFolder, AppGlobals.CurrentUser, AppGlobals.LanguageCode, Application.StartupPath)
        AppGlobals.ColorTheme.ColorearFormulario(Me)

        ' The start position comes from embedded data, and Load later uses it as the final
        ' position of the opening slide.
        Me.Top = EmbeddedData.ReadInt32(1476)
        Me.Left = EmbeddedData.ReadInt32(1480)

        AppGlobals.FormLocation = Me.Location

        AppGlobals.FormSize = Me.Size

        ' ProjectPath is set to the same resource string that TraducirControles compares against,
        ' so this constructor leaves the controls untranslated.
        AppGlobals.ProjectPath = StringResources.GetString(469)
        TraducirControles(AppGlobals.ProjectPath)
        ' Must run before BBDDActualizada, because Versionf compares the database version against
        ' this value.
        AppGlobals.ErrorMessage = ObtenerVersion()
        ' Path of a file that versionActual deletes when its check succeeds.
        AppGlobals.ThemeName = Application.StartupPath & StringResources.GetString(3895) & AppGlobals.GetLanguageName()
        ' soloInformativo is overwritten only when the update check gives the result named by the
        ' embedded flag. Otherwise it keeps its field initialiser.
        If BBDDActualizada() = (EmbeddedData.ReadInt32(1484) <> 0) Then soloInformativo = EmbeddedData.ReadInt32(1488) <> 0

    End Sub


    ''' <summary>
    ''' Reuses the caller's connection, resizer, position, size and language instead of opening new
    ''' ones. The caller's size is also applied through the resizer.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Redimensionar,
                   ByVal _posicion As Point, ByVal _tamaño As Size, ByVal _idioma As String)
        MyBase.New()
        ' Llamada necesaria para el diseñador.

        InitializeComponent()

        AppGlobals.Connection = conexion

        ' Wraps the caller's connection rather than opening a second one.
        AppGlobals.Database = New ConexionBD(AppGlobals.Connection)
        AppGlobals.ReportTitle = AppGlobals.DataFolder & AppGlobals.CurrentUser

        AppGlobals.Resizer = _tam
        AppGlobals.ColorTheme = New Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & StringResources.GetString(3892) & Me.Name)

        AppGlobals.DataFolder = disco
        AppGlobals.CurrentUser = proc
        ' Built again here, because DataFolder and CurrentUser only hold the passed values from
        ' this point on.
        AppGlobals.ReportTitle = AppGlobals.DataFolder & AppGlobals.CurrentUser
        AppGlobals.LanguageCode = ObtenerFichero_bd()

        AppGlobals.FormSize = _tamaño

        AppGlobals.Utilities = New Utilidades1(AppGlobals.Database, AppGlobals.DataFolder, AppGlobals.CurrentUser, AppGlobals.LanguageCode, Application.StartupPath)
        AppGlobals.ColorTheme.ColorearFormulario(Me)

        ' Scales the form from its designed size to the size the caller passed. The last argument
        ' is an embedded flag.
        AppGlobals.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, AppGlobals.FormSize.Width, AppGlobals.FormSize.Height, EmbeddedData.ReadInt32(1496) <> 0)
        AppGlobals.FormLocation = _posicion
        Me.Top = AppGlobals.FormLocation.Y
        Me.Left = AppGlobals.FormLocation.X

        ' Translation runs only when this language differs from the resource value tested in
        ' TraducirControles.
        TraducirControles(_idioma)

        AppGlobals.ErrorMessage = ObtenerVersion()
        AppGlobals.ThemeName = Application.StartupPath & StringResources.GetString(3895) & AppGlobals.GetLanguageName()
        If BBDDActualizada() = (EmbeddedData.ReadInt32(1500) <> 0) Then soloInformativo = EmbeddedData.ReadInt32(1504) <> 0

    End Sub


    ''' <summary>
    ''' Keeps at most one live form. When a form already exists, the arguments are ignored and that
    ''' form is only brought to the front. Callers that need fresh arguments must wait until the
    ''' form has cleared _Inst.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Redimensionar, ByVal _posicion As Point, _tamaño As Size, ByVal _idioma As String) As frmAviso
        Get
            If _Inst Is Nothing Then
                _Inst = New frmAviso(conexion, disco, proc, _tam, _posicion, _tamaño, _idioma)
            Else
                _Inst.Activate()
            End If
            Return _Inst
        End Get

    End Property

    ''' <summary>
    ''' Reads the first row of a resource query from a separate connection. Both outputs are blanked
    ''' first, so they stay empty when the query returns no row.
    ''' </summary>
    Private Sub DameDiscoyProc(ByRef disco As String, ByRef proc As String)

        disco = ""
        proc = ""

        Dim cadPreGes As String = StringResources.GetString(154)

        Dim Conexion_preges As New OleDbConnection(cadPreGes)
        Conexion_preges.Open()

        Dim ObjConBD As New ConexionBD(Conexion_preges)
        Dim Rec As DataTableReader = ObjConBD.ConsultaBD_DataTableReader(StringResources.GetString(386))

        If Rec.Read Then

            disco = Rec(StringResources.GetString(447))
            proc = Rec(StringResources.GetString(458))

        End If

        ' The separate connection is closed here. Everything else in the form uses
        ' AppGlobals.Connection.
        Conexion_preges.Close()


    End Sub

    ''' <summary>
    ''' Creates a new Idiomas object on each call and stores it in AppGlobals.Languages before it
    ''' translates this form through the shared connection.
    ''' </summary>
    Private Sub TraducirControles(ByVal idioma As String)

        Dim objConBD As New ConexionBD(AppGlobals.Connection)

        If idioma <> StringResources.GetString(469) Then

            AppGlobals.Languages = New Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)

        End If

    End Sub
    ''' <summary>
    ''' Saves the full geometry, then collapses the form to a small embedded height and pushes it
    ''' down by its full height. The form therefore starts lower and grows upward from tmrAbrir.
    ''' </summary>
    Private Sub frmAviso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        _Top = Me.Top
        _Height = Me.Height

        Me.Height = EmbeddedData.ReadInt32(1252)
        Me.Top += _Height

        Panel2.BackColor = AppGlobals.ColorTheme.ObtenercolorFondoBoton
        ' Fills placeholder tokens in the designer texts with the language code, the language
        ' label and the two version strings that the constructors computed.
        lblAviso.Text = lblAviso.Text.Replace(StringResources.GetString(2904), AppGlobals.LanguageCode)
        lblTipoPrograma.Text = lblTipoPrograma.Text.Replace(StringResources.GetString(2904), AppGlobals.GetLanguageLabel())
        lblInfoVersiones.Text = lblInfoVersiones.Text.Replace(StringResources.GetString(2911), AppGlobals.ErrorMessage).Replace(StringResources.GetString(2920), AppGlobals.StatusMessage)
        ' For language codes that contain a resource substring, swaps in an alternative picture
        ' and label at the same positions as the default ones. Visibility is set from embedded
        ' flags.
        If AppGlobals.LanguageCode.Contains(StringResources.GetString(2897)) Then

            picTPV.Location = PictureBox1.Location
            PictureBox1.Visible = EmbeddedData.ReadInt32(1256) <> 0
            picTPV.Visible = EmbeddedData.ReadInt32(1260) <> 0
            lblAvisoTPV.Location = lblAviso.Location
            lblAviso.Visible = EmbeddedData.ReadInt32(1264) <> 0
            lblAvisoTPV.Visible = EmbeddedData.ReadInt32(1268) <> 0
            lblAvisoTPV.Text = lblAvisoTPV.Text.Replace(StringResources.GetString(2904), AppGlobals.GetLanguageLabel())
            lblTipoPrograma.Text = lblTipoPrograma.Text.Replace(StringResources.GetString(2929), "")

        End If
        frNoActualiza.BackColor() = Drawing.Color.YellowGreen
        ' Starts the opening animation. The rest of the display sequence is driven by timers from
        ' here on.
        tmrAbrir.Enabled = EmbeddedData.ReadInt32(1272) <> 0


    End Sub


    ''' <summary>
    ''' Each tick grows the form and raises its top by embedded steps. When the height comparison
    ''' matches the embedded flag, the form snaps to the stored _Height and _Top, so a final step
    ''' that overshoots or undershoots leaves no gap. The waiting timer then starts.
    ''' </summary>
    Private Sub tmrAbrir_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAbrir.Tick

        Me.Height += EmbeddedData.ReadInt32(1276)
        Me.Top -= EmbeddedData.ReadInt32(1280)


        If (Me.Height < _Height) = (EmbeddedData.ReadInt32(1284) <> 0) Then

            tmrAbrir.Enabled = EmbeddedData.ReadInt32(1288) <> 0
            Me.Height = _Height
            Me.Top = _Top
            tmrEspera.Enabled = EmbeddedData.ReadInt32(1292) <> 0
            Exit Sub

        End If



    End Sub
    ''' <summary>
    ''' Fills the whole panel with a vertical gradient that runs from the theme colour at the top
    ''' edge to white at the bottom. Each point is built as Point(y, x), so y is the horizontal
    ''' coordinate and x the vertical one.
    ''' </summary>
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

        Dim x As Integer = EmbeddedData.ReadInt32(1332)
        Dim y As Integer = EmbeddedData.ReadInt32(1336)
        ' sender is typed Object, so Width and Height are resolved late-bound at run time.
        Dim fcab As Integer = sender.Width
        Dim hcab As Integer = sender.Height

        Dim lgBrush As System.Drawing.Drawing2D.LinearGradientBrush

        Dim color_1 As Color = AppGlobals.ColorTheme.ObtenercolorNieto
        Dim color_2 As Color = Color.White

        lgBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(y, x), New Point(y, x + hcab), color_1, color_2)

        e.Graphics.FillRectangle(lgBrush, y, x, fcab, hcab)
        ' The brush is disposed on every paint because a new one is created on each call.
        lgBrush.Dispose()

        x = x + (hcab + EmbeddedData.ReadInt32(1348))


    End Sub
    ''' <summary>
    ''' Shared by three labels. On every paint they are forced back to a transparent background and
    ''' black text, whatever colours were applied to them earlier.
    ''' </summary>
    Private Sub lblAviso_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblAviso.Paint, lblInfoVersiones.Paint, lblAvisoTPV.Paint
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub
    Private Sub frCabecera_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frCabecera.Paint
    End Sub
    ''' <summary>
    ''' Handles frAvisoRenovacion and draws the same gradient as Panel2_Paint, with the theme's
    ''' other colour as the starting colour.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frAvisoRenovacion.Paint

        Dim x As Integer = EmbeddedData.ReadInt32(1296)
        Dim y As Integer = EmbeddedData.ReadInt32(1300)
        Dim fcab As Integer = sender.Width
        Dim hcab As Integer = sender.Height

        Dim lgBrush As System.Drawing.Drawing2D.LinearGradientBrush

        Dim color_1 As Color = AppGlobals.ColorTheme.ObtenercolorHijo
        Dim color_2 As Color = Color.White

        lgBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(y, x), New Point(y, x + hcab), color_1, color_2)

        e.Graphics.FillRectangle(lgBrush, y, x, fcab, hcab)
        lgBrush.Dispose()

        x = x + (hcab + EmbeddedData.ReadInt32(1312))

    End Sub
    ''' <summary>
    ''' Runs the opening slide in reverse. When the height test matches the embedded flag, the timer
    ''' stops and _Inst is cleared before Close, so the next call to Instance builds a new form
    ''' instead of activating a closed one.
    ''' </summary>
    Private Sub tmrCerrar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCerrar.Tick

        Me.Height -= EmbeddedData.ReadInt32(1352)
        Me.Top += EmbeddedData.ReadInt32(1356)


        If (Me.Height > EmbeddedData.ReadInt32(1360)) = (EmbeddedData.ReadInt32(1364) <> 0) Then
            tmrCerrar.Enabled = EmbeddedData.ReadInt32(1368) <> 0
            _Inst = Nothing
            Me.Close()
            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' When the wait runs out, takes the same path as the exit button. Nothing is passed as
    ''' EventArgs because cmdSalir_Click does not read it.
    ''' </summary>
    Private Sub tmrEspera_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick


        cmdSalir_Click(sender, Nothing)
    End Sub
    ''' <summary>
    ''' Sets the dialog result from embedded data and starts the closing animation. The form itself
    ''' closes later, in tmrCerrar_Tick.
    ''' </summary>
    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click

        Me.DialogResult = CType(EmbeddedData.ReadInt32(1244), DialogResult)
        tmrCerrar.Enabled = EmbeddedData.ReadInt32(1248) <> 0

    End Sub
    ''' <summary>
    ''' Records the version date first, then starts the updater with a command line built from the
    ''' language code, the database language, the derived language and the language name with a
    ''' resource substring removed. If Process.Start fails, the exception is caught and the form
    ''' still clears _Inst and closes.
    ''' </summary>
    Private Sub cmdActualizar_Click(sender As Object, e As EventArgs) Handles cmdActualizar.Click
        ApuntaFechaVersion()
        tmrEspera.Enabled = EmbeddedData.ReadInt32(1372) <> 0

        Dim c As String = AppGlobals.GetLanguageName().Replace(StringResources.GetString(2998), "")
        Dim idioma As String = ObtenerIdioma(AppGlobals.LanguageCode)

        Dim lanza_actualizador As String = StringResources.GetString(3007) & AppGlobals.LanguageCode _
            & StringResources.GetString(3181) & ObtenerIdiomaBD() & StringResources.GetString(3198) & idioma _
            & StringResources.GetString(3217) & c

        Try

            Process.Start(lanza_actualizador)

        Catch ex As Exception

        End Try

        _Inst = Nothing
        Me.Close()

    End Sub
    ''' <summary>
    ''' Returns the first row's language column, or an empty string when there is no row or the
    ''' value is DBNull.
    ''' </summary>
    Private Function ObtenerIdiomaBD() As String

        Dim idioma As String = ""
        Dim sql As String = StringResources.GetString(3244)
        Dim Rec As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)
        If Rec.Read Then idioma = IIf(IsDBNull(Rec(StringResources.GetString(3299))), "", Rec(StringResources.GetString(3299)))
        Return idioma

    End Function
    ''' <summary>
    ''' The result depends on AppGlobals.LanguageCode, upper-cased and matched against two resource
    ''' substrings. A match gives the alternative resource string, and anything else gives the
    ''' default one.
    ''' </summary>
    Private Function ObtenerIdioma(ByVal fichero As String) As String

        Dim idioma As String = StringResources.GetString(3312)
        If UCase(AppGlobals.LanguageCode).Contains(StringResources.GetString(2897)) Or UCase(AppGlobals.LanguageCode).Contains(StringResources.GetString(3335)) Then idioma = StringResources.GetString(3342)
        Return idioma

    End Function
    ''' <summary>
    ''' When a record exists, it is updated with one of two statement endings depending on whether
    ''' its stored version equals StatusMessage. When no record exists, a new one is written from
    ''' StatusMessage and ReportTitle.
    ''' </summary>
    Private Sub ApuntaFechaVersion()

        Dim Rec As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringResources.GetString(3355))
        If Rec.Read Then

            If Rec(StringResources.GetString(2672)) = AppGlobals.StatusMessage Then

                AppGlobals.Database.Update_BD_Local(StringResources.GetString(3491), StringResources.GetString(3524) & AppGlobals.StatusMessage & StringResources.GetString(3537), "", EmbeddedData.ReadInt32(1416) <> 0, StringResources.GetString(3568) & AppGlobals.ReportTitle & StringResources.GetString(2362), EmbeddedData.ReadInt32(1420) <> 0, "", "", "", EmbeddedData.ReadInt32(1424))

            Else

                AppGlobals.Database.Update_BD_Local(StringResources.GetString(3491), StringResources.GetString(3524) & AppGlobals.StatusMessage & StringResources.GetString(3657), "", EmbeddedData.ReadInt32(1428) <> 0, StringResources.GetString(3568) & AppGlobals.ReportTitle & StringResources.GetString(2362), EmbeddedData.ReadInt32(1432) <> 0, "", "", "", EmbeddedData.ReadInt32(1436))

            End If

        Else

            Dim filas As Integer = AppGlobals.Database.GrabacionBD(StringResources.GetString(3676) & AppGlobals.StatusMessage & StringResources.GetString(3874) & AppGlobals.ReportTitle & StringResources.GetString(3883))

        End If

    End Sub
    ''' <summary>
    ''' Returns the version stored under ReportTitle, or an empty string when there is no row or the
    ''' value is null. The value is reformatted through ApuntarGuionesBajos when the presence of the
    ''' separator matches the embedded flag.
    ''' </summary>
    Private Function ObtenerVersion() As String

        Dim Rec As DataTableReader
        Dim Version_muestra As String

        Version_muestra = ""

        Rec = AppGlobals.Database.ConsultaBD_DataTableReader(StringResources.GetString(2239) & AppGlobals.ReportTitle & StringResources.GetString(2362))
        If Rec.Read = True Then

            Version_muestra = IIf(IsDBNull(Rec(StringResources.GetString(2365))), "", Rec(StringResources.GetString(2365)))
            If Version_muestra.Contains(StringResources.GetString(2380)) = (EmbeddedData.ReadInt32(716) <> 0) Then Version_muestra = ApuntarGuionesBajos(Version_muestra)

        End If
        Return Version_muestra

    End Function
    ''' <summary>
    ''' Splits the file name of the connection's data source on the separator, using a limit,
    ''' compare mode and index taken from embedded data. When the lower-cased connection string
    ''' contains either resource marker, the connection's Database name is used instead. The result
    ''' is always upper-cased.
    ''' </summary>
    Private Function ObtenerFichero_bd() As String

        Dim fichero_bd As String = ""

        fichero_bd = Split(Path.GetFileName(AppGlobals.Connection.DataSource), StringResources.GetString(2380), EmbeddedData.ReadInt32(720), CType(EmbeddedData.ReadInt32(724), CompareMethod))(EmbeddedData.ReadInt32(728))

        If LCase(AppGlobals.Database._conexion.ConnectionString).Contains(StringResources.GetString(2383)) Or LCase(AppGlobals.Database._conexion.ConnectionString).Contains(StringResources.GetString(2392)) Then

            fichero_bd = AppGlobals.Connection.Database

        End If

        Return UCase(fichero_bd)

    End Function
    ''' <summary>
    ''' Returns a fixed value from embedded data without any query.
    ''' </summary>
    Private Function EjercicioGuardado() As Boolean

        Return EmbeddedData.ReadInt32(732) <> 0

    End Function
    ''' <summary>
    ''' Keeps its embedded default unless both DiaValido and VersionBBDD succeed. VersionBBDD, and
    ''' with it the refresh of StatusMessage, only runs on a valid day, so on other days
    ''' StatusMessage keeps its earlier value.
    ''' </summary>
    Private Function BBDDActualizada() As Boolean

        Dim actualizado As Boolean = EmbeddedData.ReadInt32(736) <> 0

        If DiaValido() Then

            If VersionBBDD() Then

                actualizado = EmbeddedData.ReadInt32(740) <> 0

            End If

        End If

        Return actualizado

    End Function
    ''' <summary>
    ''' Uses an embedded default when there is no row and a second embedded default when the column
    ''' is null. The value is held as Integer and widened to Long on return.
    ''' </summary>
    Private Function ObtenerCaducidad() As Long

        Dim caducidad As Integer = EmbeddedData.ReadInt32(744)

        Dim Rec As DataTableReader
        Rec = AppGlobals.Database.ConsultaBD_DataTableReader(StringResources.GetString(2407) + AppGlobals.ReportTitle + StringResources.GetString(2362))
        If Rec.Read = True Then caducidad = IIf(IsDBNull(Rec(StringResources.GetString(2512))), EmbeddedData.ReadInt32(748), Rec(StringResources.GetString(2512)))
        Return caducidad

    End Function
    ''' <summary>
    ''' Maps the installation day and today's day of the month through truncate(day / divisor +
    ''' offset), each with its own pair of embedded constants. The result flips only when both days
    ''' land on the same integer.
    ''' </summary>
    Private Function DiaInstalacion() As Boolean

        Dim bOK As Boolean = EmbeddedData.ReadInt32(752) <> 0
        Dim dia_instalacion As Integer
        Dim dia_inst As Integer = AppGlobals.Utilities.obtenerF_Instalacion.Day
        dia_instalacion = CInt(Math.Truncate(dia_inst / EmbeddedData.ReadDouble(756) + EmbeddedData.ReadDouble(764)))

        Dim dia_sistema As Integer = Date.Now.Day
        Dim dia_actual As Integer = CInt(Math.Truncate(dia_sistema / EmbeddedData.ReadDouble(772) + EmbeddedData.ReadDouble(780)))
        If dia_actual = dia_instalacion Then bOK = EmbeddedData.ReadInt32(788) <> 0

        Return bOK

    End Function
    ''' <summary>
    ''' Compares today's DayOfWeek, as an integer from 0 for Sunday to 6 for Saturday, against three
    ''' embedded values. Any match flips the result.
    ''' </summary>
    Private Function DiaValido() As Boolean

        Dim Ok As Boolean = EmbeddedData.ReadInt32(792) <> 0

        If CInt(Date.Now.DayOfWeek) = EmbeddedData.ReadInt32(796) Or CInt(Date.Now.DayOfWeek) = EmbeddedData.ReadInt32(800) Or CInt(Date.Now.DayOfWeek) = EmbeddedData.ReadInt32(804) Then

            Ok = EmbeddedData.ReadInt32(808) <> 0


        End If

        Return Ok

    End Function
    ''' <summary>
    ''' Reads the database version and converts it to the separated form only when it has no
    ''' separator, then compares it with the program version in ErrorMessage. An exception anywhere
    ''' leaves the embedded default. StatusMessage keeps whatever it was given before the failure.
    ''' </summary>
    Private Function VersionBBDD() As Boolean
        Dim Ok As Boolean = EmbeddedData.ReadInt32(812) <> 0

        Try

            AppGlobals.StatusMessage = ObtenerVersionBBDD()

            If AppGlobals.StatusMessage.Contains(StringResources.GetString(2380)) Then

                AppGlobals.StatusMessage = AppGlobals.StatusMessage

            Else

                AppGlobals.StatusMessage = ApuntarGuionesBajos(AppGlobals.StatusMessage)

            End If


            If Versionf(AppGlobals.StatusMessage, AppGlobals.ErrorMessage) = True Then

                Ok = EmbeddedData.ReadInt32(816) <> 0

            End If

        Catch ex As Exception


        End Try

        Return Ok

    End Function
    ''' <summary>
    ''' Starts from a resource default, and only a row whose null check matches the embedded flag
    ''' replaces it. The reader is closed before returning.
    ''' </summary>
    Private Function ObtenerVersionBBDD() As String

        Dim version As String = StringResources.GetString(2527)
        Dim sql As String = StringResources.GetString(2538)
        Dim Rec As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)
        If Rec.Read Then

            If IsDBNull(Rec(StringResources.GetString(2672))) = (EmbeddedData.ReadInt32(820) <> 0) Then version = Rec(StringResources.GetString(2672))

        End If
        Rec.Close()
        Return version

    End Function
    ''' <summary>
    ''' Looks up the record for ReportTitle and StatusMessage. When its numeric column reaches the
    ''' embedded threshold, it flips the result and deletes the file at ThemeName if that file
    ''' exists.
    ''' </summary>
    Private Function versionActual() As Boolean

        Dim actualizado As Boolean = EmbeddedData.ReadInt32(824) <> 0
        Dim Rec As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringResources.GetString(2683) & AppGlobals.ReportTitle & StringResources.GetString(2855) & AppGlobals.StatusMessage & StringResources.GetString(2362))
        If Rec.Read Then

            If Rec(StringResources.GetString(2886)) >= EmbeddedData.ReadInt32(852) Then

                actualizado = EmbeddedData.ReadInt32(860) <> 0
                If File.Exists(AppGlobals.ThemeName) Then File.Delete(AppGlobals.ThemeName)

            End If

        End If
        Return actualizado

    End Function
    ''' <summary>
    ''' Splits the input into three slices joined by the separator. The last slice is counted back
    ''' from the end of the string. For example, an 8-character input with a tail offset of 2 gives
    ''' its final two characters. Exact lengths are tested before the longer-than case, and any
    ''' other length returns an empty string.
    ''' </summary>
    Private Function ApuntarGuionesBajos(ByVal cadena As String) As String

        Dim cadResultado As String = ""

        If cadena.Length = EmbeddedData.ReadInt32(864) Then

            cadResultado = cadena.Substring(EmbeddedData.ReadInt32(876), EmbeddedData.ReadInt32(880)) & StringResources.GetString(2380) & _
                            cadena.Substring(EmbeddedData.ReadInt32(892), EmbeddedData.ReadInt32(896)) & StringResources.GetString(2380) & _
                            cadena.Substring(cadena.Length - EmbeddedData.ReadInt32(908), EmbeddedData.ReadInt32(912))


        ElseIf cadena.Length = EmbeddedData.ReadInt32(916) Then

            ' For one input length, the slicing also depends on the language code, so the same
            ' string can be split differently per language.
            If AppGlobals.LanguageCode.Contains(StringResources.GetString(2897)) Then

                cadResultado = cadena.Substring(EmbeddedData.ReadInt32(928), EmbeddedData.ReadInt32(932)) & StringResources.GetString(2380) & _
                                cadena.Substring(EmbeddedData.ReadInt32(944), EmbeddedData.ReadInt32(948)) & StringResources.GetString(2380) & _
                                cadena.Substring(cadena.Length - EmbeddedData.ReadInt32(960), EmbeddedData.ReadInt32(964))

            Else

                cadResultado = cadena.Substring(EmbeddedData.ReadInt32(976), EmbeddedData.ReadInt32(980)) & StringResources.GetString(2380) & _
                                cadena.Substring(EmbeddedData.ReadInt32(992), EmbeddedData.ReadInt32(996)) & StringResources.GetString(2380) & _
                                cadena.Substring(cadena.Length - EmbeddedData.ReadInt32(1008), EmbeddedData.ReadInt32(1012))

            End If

        ElseIf cadena.Length > EmbeddedData.ReadInt32(1016) Then

            cadResultado = cadena.Substring(EmbeddedData.ReadInt32(1028), EmbeddedData.ReadInt32(1032)) & StringResources.GetString(2380) & _
                            cadena.Substring(EmbeddedData.ReadInt32(1044), EmbeddedData.ReadInt32(1048)) & StringResources.GetString(2380) & _
                            cadena.Substring(cadena.Length - EmbeddedData.ReadInt32(1060), EmbeddedData.ReadInt32(1064))


        End If

        ApuntarGuionesBajos = cadResultado

    End Function
    ''' <summary>
    ''' Only five license types, all taken from embedded data, can change the result. One of them
    ''' also requires Date.Compare(now, expiry date) to fall below an embedded bound. Date.Compare
    ''' returns a negative number, zero or a positive number.
    ''' </summary>
    Public Function ComprobacionLicenciaYMantenimiento() As Boolean

        Dim Ok As Boolean = EmbeddedData.ReadInt32(1068) <> 0

        Dim tLic As Integer = AppGlobals.Utilities.ObtenerTipoLic()

        If tLic = EmbeddedData.ReadInt32(1072) Or tLic = EmbeddedData.ReadInt32(1076) Or tLic = EmbeddedData.ReadInt32(1080) Or tLic = EmbeddedData.ReadInt32(1084) Or tLic = EmbeddedData.ReadInt32(1088) Then

            If tLic = EmbeddedData.ReadInt32(1092) Then

                If Date.Compare(Date.Now, AppGlobals.Utilities.ObtenerFechaCaducidad()) < EmbeddedData.ReadInt32(1096) Then Ok = EmbeddedData.ReadInt32(1100) <> 0


            Else

                Ok = EmbeddedData.ReadInt32(1104) <> 0

            End If

        End If

        Return Ok

    End Function
    ''' <summary>
    ''' Compares the separated parts in turn and checks the next part only when the current ones
    ''' tie. Only a strictly greater part flips the result, so equal versions keep the default. Val
    ''' makes the comparison numeric: parts 3, 10, 2 against 3, 9, 7 tie at 3, and 10 &gt; 9
    ''' decides. A plain string comparison would rank "10" below "9".
    ''' </summary>
    Private Function Versionf(ByVal version1 As String, ByVal version2 As String) As Boolean

        Dim esMayor As Boolean = EmbeddedData.ReadInt32(1108) <> 0

        If Val(Split(version1, StringResources.GetString(2380), EmbeddedData.ReadInt32(1112), CType(EmbeddedData.ReadInt32(1116), CompareMethod))(EmbeddedData.ReadInt32(1120))) > Val(Split(version2, StringResources.GetString(2380), EmbeddedData.ReadInt32(1124), CType(EmbeddedData.ReadInt32(1128), CompareMethod))(EmbeddedData.ReadInt32(1132))) Then

            esMayor = EmbeddedData.ReadInt32(1136) <> 0

        ElseIf Val(Split(version1, StringResources.GetString(2380), EmbeddedData.ReadInt32(1140), CType(EmbeddedData.ReadInt32(1144), CompareMethod))(EmbeddedData.ReadInt32(1148))) = Val(Split(version2, StringResources.GetString(2380), EmbeddedData.ReadInt32(1152), CType(EmbeddedData.ReadInt32(1156), CompareMethod))(EmbeddedData.ReadInt32(1160))) Then

            If Val(Split(version1, StringResources.GetString(2380), EmbeddedData.ReadInt32(1164), CType(EmbeddedData.ReadInt32(1168), CompareMethod))(EmbeddedData.ReadInt32(1172))) > Val(Split(version2, StringResources.GetString(2380), EmbeddedData.ReadInt32(1176), CType(EmbeddedData.ReadInt32(1180), CompareMethod))(EmbeddedData.ReadInt32(1184))) Then

                esMayor = EmbeddedData.ReadInt32(1188) <> 0

            ElseIf Val(Split(version1, StringResources.GetString(2380), EmbeddedData.ReadInt32(1192), CType(EmbeddedData.ReadInt32(1196), CompareMethod))(EmbeddedData.ReadInt32(1200))) = Val(Split(version2, StringResources.GetString(2380), EmbeddedData.ReadInt32(1204), CType(EmbeddedData.ReadInt32(1208), CompareMethod))(EmbeddedData.ReadInt32(1212))) Then

                If Val(Split(version1, StringResources.GetString(2380), EmbeddedData.ReadInt32(1216), CType(EmbeddedData.ReadInt32(1220), CompareMethod))(EmbeddedData.ReadInt32(1224))) > Val(Split(version2, StringResources.GetString(2380), EmbeddedData.ReadInt32(1228), CType(EmbeddedData.ReadInt32(1232), CompareMethod))(EmbeddedData.ReadInt32(1236))) Then

                    esMayor = EmbeddedData.ReadInt32(1240) <> 0

                End If

            End If

        End If

        Return esMayor

    End Function
    ''' <summary>
    ''' When soloInformativo is set, the form sets a dialog result, clears _Inst and closes as soon
    ''' as it is shown, without waiting for the timers.
    ''' </summary>
    Private Sub frmAviso_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        If soloInformativo Then
            Me.DialogResult = CType(EmbeddedData.ReadInt32(1464), DialogResult)
            _Inst = Nothing
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Places frNoActualiza exactly over frAvisoRenovacion, with the same location and size, and
    ''' sets its visibility from embedded data. Its YellowGreen background was already set in Load.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        frNoActualiza.Location = frAvisoRenovacion.Location
        frNoActualiza.Size = frAvisoRenovacion.Size
        frNoActualiza.Visible = EmbeddedData.ReadInt32(1468) <> 0

    End Sub
End Class
End Namespace
