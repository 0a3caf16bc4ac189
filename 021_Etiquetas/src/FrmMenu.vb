' Menu form for the labels module that opens either the new label editor or the TPV label
' selector, handing each the same connection, drive and folder, resizer and language. Construction
' follows a fixed order: it resolves the paths and reports connection, reads the database name,
' builds and colours and resizes the controls, and translates last. The shared Instance property
' keeps one menu alive, and closing the form clears it. A connection string naming either TPV
' database marks a TPV setup, which changes both the database name source and tipo_org.
Imports System.Data.OleDb
Imports Utilidades.ConexionBD
Imports Utilidades.Redimensionar
Imports Utilidades
Public Class FrmMenu
    Private Conexion As OleDbConnection
    Private ConexionInformes As OleDbConnection
    Private NombreBD As String
    Private _Idiomas As Idiomas
    Private _Resize As Redimensionar
    Private _Colores As Colorear
    Private _Variables As VariablesIniciales = New VariablesIniciales()
    Private strDisco As String
    Private strProcesador As String
    Private AnchoInicial As Double
    Private AltoInicial As Double
    Private Path As String
    Private Idioma As String
    Private CodMaquina As Long
    Public codigolista, codigolista1 As Integer
    ''' <summary>
    ''' Set at field initialisation, after _Variables above it exists; the constructors replace it
    ''' with value 1327 for TPV connections.
    ''' </summary>
    Private tipo_org As String = _Variables.DevuelveValorAsociado(1306)
    Private is_tpv As Boolean = False
    Dim LabelDatabase As ConexionBD

    ''' <summary>
    ''' Used when the caller already holds the connection, paths and resizer. Translation must
    ''' follow lanzarPrincipal, because it needs the controls that InitializeComponent creates.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        Me.Conexion = conexion
        LabelDatabase = New ConexionBD(Conexion)
        strDisco = disco
        strProcesador = proc

        _Resize = tamaño

        Idioma = idiomaTrad
        Path = strDisco & strProcesador
        AbroConexionInformes()
        NombreBD = obtenerNombreBD()
        lanzarPrincipal()
        ponerIdiomaConexion()
        '  pasamos variable del tpv
        CodMaquina = -1
        If LCase(LabelDatabase._conexion.ConnectionString).Contains("velreto_tpv") Or LCase(LabelDatabase._conexion.ConnectionString).Contains("calvevo_tpv") Then
            is_tpv = True
            tipo_org = _Variables.DevuelveValorAsociado(1327)
        End If



    End Sub
    ''' <summary>
    ''' Reads drive and folder from the reports database before anything else, since the new
    ''' Redimensionar and the colouring both need them.
    ''' </summary>
    Public Sub New()
        ObtenerDisco_Procesador(strDisco, strProcesador)
        Path = strDisco & strProcesador
        AbroConexionInformes()
        LabelDatabase = ConexionBD.AbrirConexion()
        Conexion = LabelDatabase._conexion
        NombreBD = obtenerNombreBD()
        _Resize = New Redimensionar(Me.Conexion, strDisco, strProcesador)
        lanzarPrincipal()
        ponerIdiomaConexion()
        If LCase(LabelDatabase._conexion.ConnectionString).Contains("velreto_tpv") Or LCase(LabelDatabase._conexion.ConnectionString).Contains("calvevo_tpv") Then
            is_tpv = True
            tipo_org = _Variables.DevuelveValorAsociado(1327)
        End If
    End Sub
    Private Shared m_FrmMenu As FrmMenu
    ''' <summary>
    ''' Only the first call uses the arguments to build the form. Later calls ignore them and bring
    ''' the existing menu to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As FrmMenu
        Get
            If m_FrmMenu Is Nothing Then
                m_FrmMenu = New FrmMenu(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                m_FrmMenu.Activate()
            End If
            Return m_FrmMenu
        End Get
    End Property
    ''' <summary>
    ''' Once the form has been resized, its actual width and height replace the stored initial
    ''' dimensions.
    ''' </summary>
    Sub lanzarPrincipal()
        InitializeComponent()
        _Colores = New Colorear(Conexion, strDisco, strProcesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".FrmMenu_Etiquetas")
        _Colores.ColorearFormulario(Me)

        _Resize.ObtenerDimensiones(AnchoInicial, AltoInicial)
        _Resize.CambiarTamaño(Me, Me.Width, Me.Height, AnchoInicial, AltoInicial, True)
        AnchoInicial = Me.Width
        AltoInicial = Me.Height

    End Sub
    Private Sub ponerIdiomaConexion()
        ' Translation is skipped when the language matches the first entry of _Variables.Idioma.
        If Idioma <> _Variables.Idioma(0) Then
            _Idiomas = New Idiomas()
            _Idiomas.TraducirFormulario(Conexion, Me)
        End If
    End Sub
    ''' <summary>
    ''' Only creates the connection to Inf_Etiquetas.mdb beside the executable; it is not opened
    ''' here.
    ''' </summary>
    Sub AbroConexionInformes()
        ''Estableciendo la conexion a la Base de datos
        Dim CONEXIONSTRING As String = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\Inf_Etiquetas.mdb"
        ConexionInformes = New OleDbConnection(CONEXIONSTRING)
    End Sub
    Function obtenerNombreBD() As String
        Dim bd As String = ""
        ' Keeps the text before the first dot of the file name, e.g. "C:\Datos\empresa.mdb" gives
        ' "empresa", returned as "EMPRESA". TPV connections use the connection's database name
        ' instead.
        bd = Split(System.IO.Path.GetFileName(Conexion.DataSource), ".")(0)
        If LCase(Conexion.ConnectionString).Contains("velreto_tpv") Or LCase(Conexion.ConnectionString).Contains("calvevo_tpv") Then
            bd = Conexion.Database
        End If
        Return UCase(bd)
    End Function
    ''' <summary>
    ''' Both outputs start empty and stay empty if PRO135 has no rows. The Finally block closes the
    ''' reader and the connection even when the query throws.
    ''' </summary>
    Shared Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim CONEXIONSTRING As String = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\Inf_Etiquetas.mdb"
        Dim cnx As OleDbConnection = New OleDbConnection(CONEXIONSTRING)
        cnx.Open()
        Dim reader As OleDbDataReader = Nothing
        Try
            Dim conx As ConexionBD = New ConexionBD(cnx)

            reader = conx.ConsultaBD("SELECT PRO135.Unidad_extras, PRO135.Carpeta_procesamiento from PRO135")
            If reader.Read Then
                disco = reader("PRO135.Unidad_extras")
                procesador = reader("PRO135.Carpeta_procesamiento")
            End If
        Finally
            If reader IsNot Nothing Then reader.Close()
            cnx.Close()
        End Try
    End Sub

    Private Sub FrmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnuevo_Click(sender As Object, e As EventArgs) Handles BtnNew.Click
        Dim frm_principal As frm_principal
        ' The editor receives the menu's own connection, paths, resizer and language, and its
        ' Instance may return an already open editor.
        frm_principal = Etiquetas.frm_principal.Instance(Conexion, strDisco, strProcesador, _Resize, Idioma)
        frm_principal.Show()
    End Sub

    Private Sub btnAntiguo_Click(sender As Object, e As EventArgs) Handles btnAntiguo.Click
        Dim frmSeleccionEtiquetasTpv As frmSeleccionEtiquetasTpv
        frmSeleccionEtiquetasTpv = frmSeleccionEtiquetasTpv.Instance(Conexion, strDisco, strProcesador, _Resize, Idioma)
        frmSeleccionEtiquetasTpv.Show()
    End Sub


    Private Sub FrmMenu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the shared reference lets the next Instance call build a new menu, because a
        ' closed form cannot be shown again.
        m_FrmMenu = Nothing
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Closing raises FormClosing, which resets the shared instance.
        Me.Close()
    End Sub
End Class
