' Shows, for one target language, the stored translations and the texts still without one in two
' grids filled by OleDb queries, and lets the user edit one text at a time. Clicking a row in
' either grid copies its two texts into an edit panel. Accepting writes the translation to the
' database, rewrites the language file under the startup folder from a fresh query, reloads both
' grids and reselects the edited row in whichever grid now holds it. A shared Instance property
' keeps one open form, and the exit button and closing clear it. The form's last width and height
' sit in fields, so each resize is scaled from the previous size, and a search box filters the
' untranslated grid through a BindingSource over that grid's table.
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection

Public Class frm_ModificarIdioma
    'VARIABLES PRIVADAS ----------------------------------------
    Private _conexion As OleDbConnection
    Private _conexionInformes As OleDbConnection
    Private _resol As Utilidades.Redimensionar
    Private _colorear As Utilidades.Colorear
    Private _varIniciales As New Utilidades.VariablesIniciales

    '*********************** PRIVADAS ***************************
    Private _disco As String
    Private _procedencia As String
    ''' <summary>
    ''' Width and height the form had before the current resize; the resize handlers pass it as the
    ''' "from" size to CambiarTamaño and then overwrite it with the result.
    ''' </summary>
    Private _anchoForm As Double
    Private _altoForm As Double
    Private _idiomaTraducir As String
    Private _rutaTraduccion As String
    Private _vbnet_BD As String
    Private _idioma As Utilidades.Idiomas

    ''' <summary>
    ''' The one open form handed out by Instance; set back to Nothing by cmd_Salir_Click and
    ''' FormClosing so the next request builds a new form.
    ''' </summary>
    Private Shared _instance As frm_ModificarIdioma

    Private Expresion_RECORDAR As Boolean = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1680))
    Private Expresion_CONF_REGIONAL As Boolean = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1684))

    ''' <summary>
    ''' Wraps _conexion. obtenerNombreBD reads its connection string, so the constructor must create
    ''' it before that call.
    ''' </summary>
    Private _csBD_local As Utilidades.ConexionBD

    ''' <summary>
    ''' Builds the form only when none is open. Otherwise it activates the open one and ignores
    ''' every argument, so a second caller with another connection or language still gets the first
    ''' form's settings.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String) As frm_ModificarIdioma
        Get

            If _instance Is Nothing Then
                _instance = New frm_ModificarIdioma(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String)
        _conexion = conexion
        _csBD_local = New Utilidades.ConexionBD(_conexion)
        _disco = disco
        _procedencia = proc
        _colorear = New Utilidades.Colorear(_conexion, _disco, _procedencia, String.Concat(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(3688), Me.GetType().ToString))
        _resol = tamaño
        _idiomaTraducir = idiomaTrad
        ' Concatenation of the disk and origin strings exactly as passed in, with no separator
        ' added here.
        _rutaTraduccion = String.Concat(_disco, _procedencia)
        _vbnet_BD = obtenerNombreBD()
        ' Runs the designer setup inside the constructor, so all controls already exist when Load
        ' later fills the grids.
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()
        _colorear.ColorearFormulario(Me)
        ' The fields are handed to ObtenerDimensiones before the first CambiarTamaño, which scales
        ' the form from its designed Width and Height to them.
        _resol.ObtenerDimensiones(_anchoForm, _altoForm)
        _resol.CambiarTamaño(Me, Me.Width, Me.Height, _anchoForm, _altoForm, CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(948)))
        ' From here on the fields hold the real size after scaling, which becomes the baseline for
        ' the first user resize.
        _anchoForm = Me.Width
        _altoForm = Me.Height
        Traducir_Formulario()

    End Sub

    ''' <summary>
    ''' Only builds the report connection from a string wrapped around the startup folder; it does
    ''' not open it.
    ''' </summary>
    Public Sub AbroConexionInformes()

        Dim cadena_Conexion As String = String.Concat(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(150), Application.StartupPath, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(243))
        _conexionInformes = New OleDbConnection(cadena_Conexion)
    End Sub

    ''' <summary>
    ''' Takes the file name of the data source, splits it on a separator and keeps one piece. When
    ''' the lower-cased connection string contains either of two markers, the connection's Database
    ''' name is used instead. The result is always upper-cased and is passed on to load the Frame4
    ''' background.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim devolver As String = ""
        devolver = (Split(Path.GetFileName(_conexion.DataSource), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(357), A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(952), CType(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(956), CompareMethod))(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(960)))

        If LCase(_csBD_local._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(360)) _
                    Or LCase(_csBD_local._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(369)) Then
            devolver = _conexion.Database
        End If

        Return UCase(devolver)

    End Function

    ''' <summary>
    ''' Records the size at the start of a user drag, so ResizeEnd knows the size it started from.
    ''' </summary>
    Private Sub frm_ModificarIdioma_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin

        _anchoForm = Me.Width
        _altoForm = Me.Height

    End Sub

    ''' <summary>
    ''' posY holds the new width and posX the new height. The form is snapped back to the stored
    ''' size and CambiarTamaño scales it from there, old size first. For example, dragging 800x600
    ''' to 1000x750 calls CambiarTamaño(Me, 800, 600, 1000, 750, …), and the fields then take
    ''' whatever size results.
    ''' </summary>
    Private Sub frm_ModificarIdioma_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        Dim posY As Double = Me.Width
        Dim posX As Double = Me.Height

        Me.Width = _anchoForm
        Me.Height = _altoForm

        _resol.CambiarTamaño(Me, _anchoForm, _altoForm, posY, posX, CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1432)))

        _anchoForm = Me.Width
        _altoForm = Me.Height
    End Sub

    ''' <summary>
    ''' Maximizing or restoring raises Resize but not ResizeBegin/ResizeEnd, so this repeats the
    ''' ResizeEnd scaling, but only when WindowState equals one stored state code.
    ''' </summary>
    Private Sub frm_ModificarIdioma_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If CInt(WindowState) = A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1436) Then

            Dim posY As Double = Me.Width
            Dim posX As Double = Me.Height

            Me.Width = _anchoForm
            Me.Height = _altoForm

            _resol.CambiarTamaño(Me, _anchoForm, _altoForm, posY, posX, CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1440)))

            _anchoForm = Me.Width
            _altoForm = Me.Height
        End If
    End Sub
    ''' <summary>
    ''' Bound to fr_Zoom1, despite its name; lets the resize helper shrink the whole form.
    ''' </summary>
    Private Sub cb_Reducir_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        _resol.ReducirResolucion(Me)
    End Sub
    ''' <summary>
    ''' Each zoom frame and the flag show their info label on mouse move and set it again on leave,
    ''' using stored flags for both.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1444))
    End Sub

    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1448))
    End Sub

    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1452))
    End Sub

    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1456))
    End Sub

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1460))
    End Sub

    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1464))
    End Sub

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1468))
    End Sub

    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1472))
    End Sub

    Private Sub fr_Zoom4_Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1476))
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1480))
    End Sub

    ''' <summary>
    ''' Moves the coloring helper to its next color index and repaints every control with it.
    ''' </summary>
    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        _colorear.AumentarIndicecol()
        _colorear.ColorearFormulario(Me)

    End Sub
    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub

    ''' <summary>
    ''' Translates the form's own captions only when the target language differs from one stored
    ''' language name.
    ''' </summary>
    Private Sub Traducir_Formulario()
        If _idiomaTraducir <> A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1524) Then
            _idioma = New Utilidades.Idiomas
            _idioma.TraducirFormulario(_conexion, Me)
        End If
    End Sub

    ''' <summary>
    ''' Turns itself off with a stored flag, so it acts once per enable, then sizes Frame4 to end a
    ''' stored offset above lbIdiomas.
    ''' </summary>
    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1492))
        Frame4.Height = lbIdiomas.Top - CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1496))
    End Sub

    ''' <summary>
    ''' Clears the shared instance before closing; FormClosing clears it too, which also covers
    ''' closing from the title bar.
    ''' </summary>
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        _instance = Nothing
        Me.Close()
    End Sub

    Private Sub frm_ModificarIdioma_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Replaces the helper the constructor already built, on the same connection.
        _csBD_local = New Utilidades.ConexionBD(_conexion)
        Call PantallaInicial()
    End Sub


    Public Sub PantallaInicial()
        ' Appends a separator and the language to the title. The help button removes that same
        ' separator text again to build the help file name.
        lblTitulo.Text = lblTitulo.Text + A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1545) + _idiomaTraducir

        Call VisualizarTraducciones()
        Call VisualizarSinTraducir()

        ' Cargo los botones que se encuentran en el panel táctil y asigno sus correspondientes procedimientos
        ObtenerImagenFondoIdioma_M02.ObtenerImagenFondoIdioma(_vbnet_BD, Frame4)

    End Sub

    ''' <summary>
    ''' ds backs the translated grid and ds_2 the untranslated one. The row-selection methods search
    ''' these tables, so both Visualizar methods must have run first.
    ''' </summary>
    Private ds, ds_2 As DataSet
    Private Sub VisualizarTraducciones()
        ' Each call builds a new DataSet, so the grid loses its previous rows and selection;
        ' ClearSelection keeps the first row from showing as chosen.
        Dim sql As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(4228)
        ds = New DataSet
        Dim adapterClientes As New OleDbDataAdapter(sql, _conexion)
        ds.Reset()
        Dim num As Integer = adapterClientes.Fill(ds, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650))
        grid_Traducciones.DataSource = ds.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650))
        grid_Traducciones.ClearSelection()
    End Sub

    ''' <summary>
    ''' Holds the untranslated table so Filtrar_DataGridView can filter it. It is repointed on every
    ''' reload.
    ''' </summary>
    Private bindsource As New BindingSource
    Private Sub VisualizarSinTraducir()
        Dim sql As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(4726)
        ds_2 = New DataSet
        Dim adapterClientes As New OleDbDataAdapter(sql, _conexion)
        ds_2.Reset()
        Dim num As Integer = adapterClientes.Fill(ds_2, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650))
        grid_SinTraducir.DataSource = ds_2.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650))

        bindsource.DataSource = ds_2.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650))

        grid_SinTraducir.ClearSelection()
        ' The count shown is the grid's row total right after the reload, before any search filter
        ' is applied again. Label10 is then moved to sit just right of the number, whatever its
        ' width.
        lblNumSinTraducir.Text = grid_SinTraducir.Rows.Count
        Label10.Left = lblNumSinTraducir.Left + lblNumSinTraducir.Width

    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        ' The help file path is the startup folder, a prefix, the lower-cased title with the
        ' separator text removed, and a suffix. Nothing opens when that file is missing.
        If System.IO.File.Exists(Application.StartupPath & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2315) & LCase(Replace(lblTitulo.Text, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1545), "", A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1500), A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1504), CType(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1508), CompareMethod))) & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2332)) Then
            System.Diagnostics.Process.Start(Application.StartupPath & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2315) & LCase(Replace(lblTitulo.Text, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1545), "", A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1512), A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1516), CType(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1520), CompareMethod))) & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2332))
        End If
    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click
        ' Opens a new regional settings form on each click, sharing this form's connection, paths,
        ' resize helper and language; it is not modal.
        Dim f_regional As New ConfRegional.frm_Principal(_conexion, _disco, _procedencia, _resol, _idiomaTraducir)

        f_regional.Show()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Cancel only sets the visibility of the button frame and the edit panel from stored
        ' flags; nothing is saved.
        fm_boton.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1524))
        frModificacion.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1528))
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        guardarTraduccion()
        fm_boton.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1532))
        frModificacion.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1536))
    End Sub


    ''' <summary>
    ''' Single quotes are doubled so the typed texts stay inside the SQL string literals; "l'arbre"
    ''' becomes "l''arbre". The translated text goes into the update fragment and the original text
    ''' into the condition, so the original text is the key of the row.
    ''' </summary>
    Public Sub guardarTraduccion()

        _csBD_local.Update_BD_Local(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650), String.Concat(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2675), Replace(txtTraducido.Text, "'", "''"), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2647)), "", CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1540)), String.Concat(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5230), Replace(txtOriginal.Text, "'", "''"), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2698)), CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1544)), "", "", "", CLng(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1548)))

        ' Runs after the database update, so the file holds the saved text.
        Caminfiguiaenlatraduccion() 'Si existe el fichero lang lo elimina y lo genera de nuevo

        ' Both grids are reloaded because the edited row may move from one query's result to the
        ' other.
        VisualizarTraducciones()
        VisualizarSinTraducir()

        ' A translation longer than the stored length goes to the translated grid, otherwise to
        ' the untranslated one; both look the row up by its original text.
        If txtTraducido.Text.Length > CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1552)) Then SeleccionarTraducirGrid(txtOriginal.Text) Else SeleccionarSinTraducirGrid(txtOriginal.Text)
    End Sub

    ''' <summary>
    ''' Finds the first row of the translated table whose column matches the original text, with
    ''' quotes doubled as in the SQL. It then selects that grid row and scrolls to it. The index
    ''' comes from the table's Rows order, which is the grid's order while this view is neither
    ''' sorted nor filtered. With no match, selindex keeps its start value and the bound check
    ''' decides whether anything is selected.
    ''' </summary>
    Private Sub SeleccionarTraducirGrid(origen As String)
        grid_Traducciones.ClearSelection()

        Dim selindex As Long = CLng(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1556))
        If origen <> String.Empty Then
            If ds.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).Rows.Count > CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1568)) Then
                If ds.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).Select(String.Concat(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5259), Replace(origen, "'", "''"), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2698))).Length > CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1572)) Then
                    selindex = ds.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).Rows.IndexOf(ds.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).Select(String.Concat(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5259), Replace(origen, "'", "''"), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2698)))(CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1576))))
                End If
            End If
        End If

        If selindex > CLng(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1580)) Then
            grid_Traducciones.Rows(CInt(selindex)).Selected = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1584))

            grid_Traducciones.FirstDisplayedScrollingRowIndex = CInt(selindex)

        End If
    End Sub
    ''' <summary>
    ''' Same as SeleccionarTraducirGrid, over the untranslated table, but the row is found by its
    ''' place in the grid's view, which the search box may filter.
    ''' </summary>
    Private Sub SeleccionarSinTraducirGrid(origen As String)
        grid_SinTraducir.ClearSelection()

        Dim selindex As Long = CLng(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1588))
        If origen <> String.Empty Then
            If ds_2.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).Rows.Count > CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1600)) Then
                If ds_2.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).Select(String.Concat(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5259), Replace(origen, "'", "''"), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2698))).Length > CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1604)) Then
                    Dim filaSel As DataRow = ds_2.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).Select(String.Concat(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5259), Replace(origen, "'", "''"), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2698)))(CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1608)))
                    ' The grid shows the table's default view, which the search box may filter.
                    For i As Integer = 0 To ds_2.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).DefaultView.Count - 1
                        ' Compares by reference, so the index found is the row's place in the
                        ' filtered view and thus in the grid. If the search filter hides the row,
                        ' no index is found and nothing is selected.
                        If ds_2.Tables(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2650)).DefaultView(i).Row Is filaSel Then selindex = i : Exit For
                    Next
                End If
            End If
        End If

        If selindex > CLng(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1612)) Then
            grid_SinTraducir.Rows(CInt(selindex)).Selected = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1616))

            grid_SinTraducir.FirstDisplayedScrollingRowIndex = CInt(selindex)

        End If
    End Sub

    Private Sub grid_Traducciones_SelectionChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Shared by both grids. Column header clicks report RowIndex -1, and the guard compares the
    ''' row index with a stored bound before any row is read.
    ''' </summary>
    Private Sub grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_SinTraducir.CellClick, grid_Traducciones.CellClick
        If e.RowIndex > CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1620)) Then

            Dim grid = CType(sender, DataGridView)

            Dim identif, texto_n As String

            ' The grid's Name decides which pair of column names holds the original and the
            ' translated text, since the two queries name their columns differently.
            If grid.Name = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(3862) Then
                identif = grid.Rows(e.RowIndex).Cells(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(3924)).Value.ToString
                texto_n = grid.Rows(e.RowIndex).Cells(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(3939)).Value.ToString
            Else

                identif = grid.Rows(e.RowIndex).Cells(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(4046)).Value.ToString
                texto_n = grid.Rows(e.RowIndex).Cells(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(4065)).Value.ToString

            End If

            BuscarCaption(identif, texto_n)
        End If
    End Sub
    ''' <summary>
    ''' Puts the button frame beside the help button and the edit panel over Label1, then loads the
    ''' texts. txtOriginal becomes the key guardarTraduccion updates.
    ''' </summary>
    Private Sub BuscarCaption(texto_o As String, texto_n As String)
        fm_boton.Top = cmd_Ayuda.Top
        fm_boton.Left = cmd_Ayuda.Left + cmd_Ayuda.Width + CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1632))
        fm_boton.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1636))

        frModificacion.Top = Label1.Top
        frModificacion.Left = Label1.Left
        frModificacion.Visible = CBool(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1640))

        txtOriginal.Text = texto_o
        txtTraducido.Text = texto_n
    End Sub

    ''' <summary>
    ''' Rewrites the language file for _idiomaTraducir from scratch. Each row of the query gives one
    ''' line, two columns joined by a separator.
    ''' </summary>
    Private Sub Caminfiguiaenlatraduccion()
        If System.IO.File.Exists(String.Concat(Application.StartupPath, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1693), _idiomaTraducir, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1708))) Then
            System.IO.File.Delete(String.Concat(Application.StartupPath, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1693), _idiomaTraducir, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1708)))
        End If

        'Se crea un nuevo archivo y lo escribimos
        Dim escritor As System.IO.StreamWriter = New StreamWriter(String.Concat(Application.StartupPath, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1693), _idiomaTraducir, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1708)))

        ' The Finally closes the writer even when the query or a read throws. The writer is opened
        ' before the Try, so a failure to open it is not covered here.
        Try
            Dim Lectura As DataTableReader = _csBD_local.ConsultaBD_DataTableReader(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5282))

            While Lectura.Read
                Dim linea As String = Lectura(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5524)) & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2647) & Lectura(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5539))

                escritor.WriteLine(linea)
                escritor.Flush() ' Escribimos el valor en el archivo
            End While

        Finally
            escritor.Close()
        End Try

    End Sub

    ''' <summary>
    ''' sender is used late-bound for BackColor. SelectAll means the first key typed replaces the
    ''' old translation.
    ''' </summary>
    Private Sub txtTraducido_GotFocus(sender As Object, e As EventArgs) Handles txtTraducido.GotFocus
        sender.BackColor = _colorear.ObtenerColor_Foco
        Dim txt = CType(sender, TextBox)
        txt.SelectAll()
    End Sub
    Private Sub txtTraducido_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTraducido.KeyPress

        ' When the key's character code matches a stored code, it runs the same path as the Accept
        ' button: save, then set the panel visibility.
        If Asc(e.KeyChar) = CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1652)) Then
            cmdAceptar_Click(sender, e)

        End If
    End Sub

    Private Sub txtTraducido_LostFocus(sender As Object, e As EventArgs) Handles txtTraducido.LostFocus
        sender.BackColor = _colorear.ObtenercolorTextBox
    End Sub

    Private Sub frm_ModificarIdioma_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' Returns a stored value when no table has been loaded yet. A BindingSource over a DataTable
    ''' lists that table's DefaultView, which is also the view the grid shows, so setting Filter
    ''' narrows the grid too. Text no longer than a stored length gives an empty filter, which shows
    ''' every row. The result is the number of rows that pass the filter. A filter expression the
    ''' parser rejects throws, is shown in a message box, and falls through to the final stored
    ''' return value.
    ''' </summary>
    Public Function Filtrar_DataGridView(texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer

        If bindsource.DataSource Is Nothing Then Return CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1664))
        Try
            Dim filter As String = String.Empty

            If texto.Length > CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1668)) Then
                filter = String.Format(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5598), campo, texto)
            End If

            bindsource.Filter = filter
            DataGridView.DataSource = bindsource.DataSource
            Return bindsource.Count
        Catch ex As Exception
            MsgBox(ex.Message.ToString, CType(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1672), MsgBoxStyle))
        End Try

        Return CInt(A.cb6b0561d8f93d78c264a925f7d5f7138.c436e23e632df4be7bb944aba621bcdbb(1676))
    End Function

    Private Sub ct_buscar_n_TextChanged(sender As Object, e As EventArgs) Handles ct_buscar_n.TextChanged
        ' Filters the untranslated grid on the column that is also written first on each line of
        ' the language file.
        Filtrar_DataGridView(ct_buscar_n.Text, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5524), grid_SinTraducir)
    End Sub
End Class
