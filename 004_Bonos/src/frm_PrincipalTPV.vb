' Main menu window of the point-of-sale module. Either constructor fills the shared AppServices
' state (connection, disk, processor, layout, language, database name), from its arguments or from
' a local settings database, and then calls lanzarPrincipal to build, title, colour, resize and
' translate the form. Instance keeps one open copy, and FormClosing clears it. Load applies the
' bar colour and, for certain database names, sets the pack button's visibility. Shown runs the
' licence check and may close the form behind a modal expiry dialog. The buttons open the bonus
' registration form with one of two arguments, or the listings form.
Imports System.Data.OleDb
Imports System.Reflection
Imports App

Public Class frm_PrincipalTPV

    ''' <summary>
    ''' Form size used for scaling; lanzarPrincipal refreshes both after resizing.
    ''' </summary>
    Dim ancho, alto As Double


    Dim Color As Utilidades.Colorear


    ''' <summary>
    ''' Query wrapper around the shared connection; obtenerNombreBD reads its connection string, so
    ''' it must be assigned before that call.
    ''' </summary>
    Dim UnaConexion As Utilidades.ConexionBD
    ''' <summary>
    ''' Single open instance; reset to Nothing in FormClosing so the next Instance call builds a
    ''' fresh form.
    ''' </summary>
    Private Shared frm_PrincipalTPV_instance As frm_PrincipalTPV

    ''' <summary>
    ''' Singleton
    ''' </summary>
    Shared ReadOnly Property Instance(conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_PrincipalTPV
        Get
            ' Only the first call uses the arguments; later calls ignore them and just bring the
            ' existing form to the front.
            If frm_PrincipalTPV_instance Is Nothing Then
                frm_PrincipalTPV_instance = New frm_PrincipalTPV(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                frm_PrincipalTPV_instance.Activate()
            End If
            Return frm_PrincipalTPV_instance
        End Get
    End Property

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String)
        AppServices.Conexion = conexion
        Me.UnaConexion = New Utilidades.ConexionBD(AppServices.Conexion)
        AppServices.Disco = disco
        AppServices.Procesador = proc
        ' Colouring key is the assembly name, a string-table separator and the form's full type
        ' name.
        Me.Color = New Utilidades.Colorear(AppServices.Conexion, AppServices.Disco, AppServices.Procesador, (Assembly.GetExecutingAssembly().GetName.Name & StringTable.GetString(273) & Me.GetType.ToString))
        AppServices.FormLayout = tamaño
        AppServices.IdiomaTrad = idiomaTrad

        ' String concatenation, so disk "A" and processor "B" give "AB".
        AppServices.DiscoProcesador = AppServices.Disco + AppServices.Procesador
        ' Needs Conexion and UnaConexion set above, since obtenerNombreBD reads both.
        AppServices.NombreBD = obtenerNombreBD()

        Me.lanzarPrincipal()
    End Sub

    Sub New()
        ' Passing AppServices properties ByRef makes VB copy the results back into them when the
        ' call returns; they must be set before Redimensionar and Colorear receive them below.
        Call ObtenerDisco_Procesador(AppServices.Disco, AppServices.Procesador) ' cogemos disco y procesador

        Me.UnaConexion = Utilidades.ConexionBD.AbrirConexion 'instanciamos la clase
        AppServices.Conexion = Me.UnaConexion._conexion   'Cogemos la conexion

        AppServices.FormLayout = New Utilidades.Redimensionar(AppServices.Conexion, AppServices.Disco, AppServices.Procesador) ' cogemos las clases
        Me.Color = New Utilidades.Colorear(AppServices.Conexion, AppServices.Disco, AppServices.Procesador, (Assembly.GetExecutingAssembly().GetName.Name & StringTable.GetString(273) & Me.GetType.ToString))

        AppServices.NombreBD = obtenerNombreBD()
        AppServices.IdiomaTrad = StringTable.GetString(134)

        AppServices.DiscoProcesador = AppServices.Disco + AppServices.Procesador
        Dim Datos As DataTableReader
        ' Only the first row of the result is read; if no row comes back, the default language
        ' from the line above stays.
        Datos = Me.UnaConexion.ConsultaBD_DataTableReader(StringTable.GetString(33810))
        If Datos.Read Then
            ' A null column falls back to the same default language set earlier.
            AppServices.IdiomaTrad = IIf(IsDBNull(Datos(StringTable.GetString(33865))), StringTable.GetString(134), Datos(StringTable.GetString(33865)))
        End If
        Me.lanzarPrincipal()
    End Sub
    ''' <summary>
    ''' carga los controles del formulario
    ''' </summary>
    Sub lanzarPrincipal()
        InitializeComponent()
        ' For names containing this entry, PanelMelsaRex is moved onto PanelTPV's position, and
        ' ResourceBlob flags decide which of the two is shown (nonzero means visible).
        If AppServices.NombreBD.Contains(StringTable.GetString(30876)) Then
            Me.PanelMelsaRex.Location = Me.PanelTPV.Location
            Me.PanelTPV.Visible = If(ResourceBlob.ReadInt32(5788) = 0, False, True)
            Me.PanelMelsaRex.Visible = If(ResourceBlob.ReadInt32(5792) = 0, False, True)
            Me.lblNomComercialGS.Text = GetTitleForDatabase()

        End If
        Me.Label1.Text = GetTitleForDatabase()


        Me.Color.ColorearFormulario(Me)
        ' CambiarTamaño receives the current size and the values handed to ObtenerDimensiones;
        ' afterwards ancho and alto are overwritten with the size after scaling.
        AppServices.FormLayout.ObtenerDimensiones(Me.ancho, Me.alto)
        AppServices.FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, Me.ancho, Me.alto, If(ResourceBlob.ReadInt32(5796) = 0, False, True))
        Me.ancho = Me.Width
        Me.alto = Me.Height
        ' Translation runs last, after all the texts above are set.
        AppServices.TraducirFormulario(Me)
    End Sub

    ''' <summary>
    ''' Starts from NombreBD, so an unmatched name is shown as it is; two different names map to the
    ''' same title.
    ''' </summary>
    Friend Function GetTitleForDatabase() As String
        GetTitleForDatabase = AppServices.NombreBD
        Select Case AppServices.NombreBD
            Case StringTable.GetString(30887)
                GetTitleForDatabase = StringTable.GetString(31571)
            Case StringTable.GetString(30914)
                GetTitleForDatabase = StringTable.GetString(31634)
            Case StringTable.GetString(30921)
                GetTitleForDatabase = StringTable.GetString(31671)
            Case StringTable.GetString(5869)
                GetTitleForDatabase = StringTable.GetString(31712)
            Case StringTable.GetString(30948)
                GetTitleForDatabase = StringTable.GetString(31771)
            Case StringTable.GetString(30973)
                GetTitleForDatabase = StringTable.GetString(31812)
            Case StringTable.GetString(30998)
                GetTitleForDatabase = StringTable.GetString(31871)
            Case StringTable.GetString(31029)
                GetTitleForDatabase = StringTable.GetString(31912)
            Case StringTable.GetString(31052)
                GetTitleForDatabase = StringTable.GetString(31973)
            Case StringTable.GetString(31073)
                GetTitleForDatabase = StringTable.GetString(32010)
            Case StringTable.GetString(31096)
                GetTitleForDatabase = StringTable.GetString(32069)
            Case StringTable.GetString(31123)
                GetTitleForDatabase = StringTable.GetString(32112)
            Case StringTable.GetString(31150)
                GetTitleForDatabase = StringTable.GetString(32155)
            Case StringTable.GetString(31175)
                GetTitleForDatabase = StringTable.GetString(32196)
            Case StringTable.GetString(31206)
                GetTitleForDatabase = StringTable.GetString(32251)
            Case StringTable.GetString(31237)
                GetTitleForDatabase = StringTable.GetString(32284)
            Case StringTable.GetString(31264)
                GetTitleForDatabase = StringTable.GetString(32347)
            Case StringTable.GetString(31293)
                GetTitleForDatabase = StringTable.GetString(32380)
            Case StringTable.GetString(31322)
                GetTitleForDatabase = StringTable.GetString(32431)
            Case StringTable.GetString(31357)
                GetTitleForDatabase = StringTable.GetString(32464)
            Case StringTable.GetString(31384)
                GetTitleForDatabase = StringTable.GetString(32517)
            Case StringTable.GetString(31409)
                GetTitleForDatabase = StringTable.GetString(32546)
            Case StringTable.GetString(31436)
                GetTitleForDatabase = StringTable.GetString(32597)
            Case StringTable.GetString(31467)
                GetTitleForDatabase = StringTable.GetString(32632)
            Case StringTable.GetString(31498)
                GetTitleForDatabase = StringTable.GetString(32667)
            Case StringTable.GetString(31527)
                GetTitleForDatabase = StringTable.GetString(32700)
            Case StringTable.GetString(31544)
                GetTitleForDatabase = StringTable.GetString(31634)
        End Select
    End Function
    ''' <summary>
    ''' Reads disk and processor from a database under the startup folder; both stay empty strings
    ''' when the query returns no row.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""

        Dim Cadena As String = StringTable.GetString(21642) & Application.StartupPath & StringTable.GetString(21735)

        'Creamos una conexion
        Dim Conexionfich As New OleDbConnection(Cadena)
        ' Open sits outside Try, so an open failure propagates with nothing to close; once it is
        ' open, Finally closes it even if the query throws.
        Conexionfich.Open() 'Abrimos la conexion 
        Try
            Dim UnaConexion As New Utilidades.ConexionBD(Conexionfich) 'instanciamos
            Dim Datos As DataTableReader
            Datos = UnaConexion.ConsultaBD_DataTableReader(StringTable.GetString(32719))

            If Datos.Read Then    ' si hay datos
                disco = Datos(StringTable.GetString(32780))
                procesador = Datos(StringTable.GetString(32791))
            End If

        Finally
            Conexionfich.Close()
        End Try

    End Sub

    Public Function obtenerNombreBD() As String
        obtenerNombreBD = ""

        Dim aux() As String

        ' Takes the file name of the data source, splits it on a string-table delimiter with
        ' limit, compare mode and element index read from ResourceBlob; a name without the
        ' delimiter yields a single element.
        aux = Split(IO.Path.GetFileName(AppServices.Conexion.DataSource), StringTable.GetString(3388), ResourceBlob.ReadInt32(6056), ResourceBlob.ReadInt32(6060))
        obtenerNombreBD = (aux(ResourceBlob.ReadInt32(6064)))
        ' If the lower-cased connection string contains either entry, the connection's Database
        ' name is used instead of the file name.
        If (LCase(Me.UnaConexion._conexion.ConnectionString).Contains(StringTable.GetString(22855)) Or LCase(Me.UnaConexion._conexion.ConnectionString).Contains(StringTable.GetString(22864))) Then
            obtenerNombreBD = AppServices.Conexion.Database
        End If
        ' Upper-cased, so the comparisons in GetTitleForDatabase and Load are made against this
        ' form.
        Return UCase(obtenerNombreBD)
    End Function

    Private Sub cmd_Salir_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub cmdServicios_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdServicios.Click
        ' Same bonus form as cmdPack_Click; only the string argument differs.
        Dim Servicio As frm_AltaBono = frm_AltaBono.Instance(StringTable.GetString(6307))
        Servicio.Show()
    End Sub


    Private Sub cmdListados_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdListados.Click
        ' Hands the listings form the shared state filled by the constructor.
        Dim Chivato As Listados_Principal.frmOpciones = Listados_Principal.frmOpciones.Instance(AppServices.Conexion, AppServices.Disco, AppServices.Procesador, AppServices.IdiomaTrad)
        Chivato.Show()
    End Sub

    Private Sub frm_PrincipalTPV_FormClosing(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frm_PrincipalTPV_instance = Nothing
    End Sub


    Private Sub frm_PrincipalTPV_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Me.Color.ObtenerColor_Barras

        ' Gets the query wrapper and the listings button to work on.
        AppServices.cargarConfSql(Me.UnaConexion, Me.cmdListados)

        ' Same five names that appear as cases in GetTitleForDatabase; for any other name cmdPack
        ' keeps its designer visibility.
        If AppServices.NombreBD = StringTable.GetString(5869) Or
            AppServices.NombreBD = StringTable.GetString(31029) Or
            AppServices.NombreBD = StringTable.GetString(31237) Or
            AppServices.NombreBD = StringTable.GetString(31357) Or
            AppServices.NombreBD = StringTable.GetString(31527) Then
            Me.cmdPack.Visible = If(ResourceBlob.ReadInt32(6956) = 0, False, True)
        End If
    End Sub

    Private Sub fr_menu_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles fr_menu.Paint

    End Sub
    Private Function actualizado() As Boolean
        ' Licence helper built from the shared connection state and the startup folder.
        Dim uti As New Utilidades.Utilidades1(Me.UnaConexion, AppServices.Disco, AppServices.Procesador, AppServices.NombreBD, Application.StartupPath)
        Dim tipoLic As String
        tipoLic = uti.ObtenerTipoLic
        ' Default result comes from a ResourceBlob flag, and stays when neither branch below
        ' matches.
        Dim valido As Boolean = If(ResourceBlob.ReadInt32(6960) = 0, False, True) 'inicializamos actualizado a falso. 

        ' tipoLic is compared with numbers read from ResourceBlob; a match on the first one takes
        ' a fixed flag with no date check.
        If tipoLic = ResourceBlob.ReadDouble(6964) Then
            valido = If(ResourceBlob.ReadInt32(6972) = 0, False, True) ' es la licencia F1 no se valida
        ElseIf (tipoLic = ResourceBlob.ReadDouble(6976)) = If(ResourceBlob.ReadInt32(6984) = 0, False, True) Then
            ' Only this branch consults the licence dates.
            valido = uti.ComprobarFechas(tipoLic)
        End If
        Return valido

    End Function

    Private Sub frm_PrincipalTPV_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' When the licence result equals this flag, the expiry dialog is shown modally with the
        ' shared state, and closing this form then also clears the singleton.
        If Me.actualizado = If(ResourceBlob.ReadInt32(6988) = 0, False, True) Then '' la primera licencia es F30 esta en el procedimiento comprobar fechas de utilidades es la posición 1 del string c del array de fechas.

            Dim frm As New Avisos.frmModCaducado(AppServices.Conexion,
                                                  AppServices.Disco,
                                                  AppServices.Procesador,
                                                  AppServices.FormLayout,
                                                  AppServices.IdiomaTrad)
            Dim resultadofrm = frm.ShowDialog()
            Me.Close()

        End If

    End Sub

    Private Sub cmdPack_Click(sender As Object, e As EventArgs) Handles cmdPack.Click
        Dim Servicio As frm_AltaBono = frm_AltaBono.Instance(StringTable.GetString(6326))
        Servicio.Show()
    End Sub

    Private Sub lblTitulo_Click(sender As Object, e As EventArgs) Handles lblTitulo.Click
        ' Clicking the title reveals the executing assembly's name, with visibility from a
        ' ResourceBlob flag.
        Me.lblDll.Text = Assembly.GetExecutingAssembly().GetName.Name
        Me.lblDll.Visible = (If(ResourceBlob.ReadInt32(6992) = 0, False, True))
    End Sub
End Class
