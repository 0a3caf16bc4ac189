Imports CodigoBarras.frmImportarExportar
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms

Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    Private c7ded48e0dd64183c762fd81463c6f8c4 As OleDbConnection
    Private c33dce359690f5a4d929c09e245a8f778 As OleDbConnection
    Private ceb4774d946d2289b3a8619f713d75ce3 As Redimensionar

    Private c4d1a7b2d158dda2f28c85f03de529994 As Colorear

    Private cea73276f6260f2693dd85a9e7256aecd As String
    Private cccfedd58c4dc6e2f006ff1dc4e14488f As String

    Private c6e52a312a868d6baa249fae9e1ae6ff1 As Double
    Private c14da08241db52446ee5084e6231c1624 As Double
    Private ca2883b718951ee1f17ee67d1e1d42752 As String
    Private c949564c40ffa4dce331df24a1660dd44 As String
    Private c4807cdd6e2911423f90ebb49ff55eddb As String
    Private cd97c9029a4a65d47e17565ed7817bfac As Idiomas
    Private c083078723037a6f6b41005c608e83602 As Long
    Private cda3e04aafab4945e359c87cc47afbc0a As Integer

    Private c3a61e90e1adc0519cfd710b77abfee4a As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(23475)
    Private c30a0387c85a40031f06fe477d75be7c1 As Boolean = False

    Private Shared c5957625d8d7a34166d48ba6fa005ef4e As frmDiseñoFolio

    Private c212017d97ee6570f72488583124e94bf As System.ComponentModel.IContainer
#End Region

#Region "Constructores"
    Public Sub New(conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String,
                   ByVal codigolista As Integer)
        c7ded48e0dd64183c762fd81463c6f8c4 = conexion
        c77949b6433da01d9687799601ba551bc = New ConexionBD(c7ded48e0dd64183c762fd81463c6f8c4)
        cea73276f6260f2693dd85a9e7256aecd = disco
        cccfedd58c4dc6e2f006ff1dc4e14488f = proc
        ceb4774d946d2289b3a8619f713d75ce3 = tamaño
        ca2883b718951ee1f17ee67d1e1d42752 = idiomaTrad
        cda3e04aafab4945e359c87cc47afbc0a = codigolista
        ' Disk and processor values joined into one string. The parameterless constructor builds
        ' it the same way.
        c949564c40ffa4dce331df24a1660dd44 = cea73276f6260f2693dd85a9e7256aecd & cccfedd58c4dc6e2f006ff1dc4e14488f
        ' Only creates the reports connection object. Nothing here opens it.
        AbroConexionInformes()
        ' Reads the main connection, so that connection must be assigned first.
        c4807cdd6e2911423f90ebb49ff55eddb = obtenerNombreBD()
        ' Uses the Redimensionar passed in as tamaño. It must be set before this call.
        lanzarPrincipal()

        ' Runs after lanzarPrincipal, so the translation is applied to controls that already exist
        ' and are coloured.
        TraducirIdioma()

        c083078723037a6f6b41005c608e83602 = -1


        If LCase(c77949b6433da01d9687799601ba551bc._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7465)) Or LCase(c77949b6433da01d9687799601ba551bc._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7474)) Then
            'Hay que Conectar con Servidor
            c30a0387c85a40031f06fe477d75be7c1 = True
            c3a61e90e1adc0519cfd710b77abfee4a = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(23496)
        End If

    End Sub

    Public Sub New()
        ' Without arguments, disk and processor come from the local database in the startup
        ' folder, not from the caller.
        ObtenerDisco_Procesador(cea73276f6260f2693dd85a9e7256aecd, cccfedd58c4dc6e2f006ff1dc4e14488f)

        c949564c40ffa4dce331df24a1660dd44 = cea73276f6260f2693dd85a9e7256aecd & cccfedd58c4dc6e2f006ff1dc4e14488f
        AbroConexionInformes()

        ' Here the main connection comes from ConexionBD, not from the caller.
        c77949b6433da01d9687799601ba551bc = ConexionBD.AbrirConexion()

        c7ded48e0dd64183c762fd81463c6f8c4 = CType(c77949b6433da01d9687799601ba551bc._conexion, OleDbConnection)
        c7ded48e0dd64183c762fd81463c6f8c4 = CType(c77949b6433da01d9687799601ba551bc._conexion, OleDbConnection)
        c7ded48e0dd64183c762fd81463c6f8c4 = CType(c77949b6433da01d9687799601ba551bc._conexion, OleDbConnection)
        c7ded48e0dd64183c762fd81463c6f8c4 = CType(c77949b6433da01d9687799601ba551bc._conexion, OleDbConnection)
        c4807cdd6e2911423f90ebb49ff55eddb = obtenerNombreBD()
        ' No size object is passed to this constructor, so one is built here. It has to exist
        ' before lanzarPrincipal resizes the form.
        ceb4774d946d2289b3a8619f713d75ce3 = New Redimensionar(c7ded48e0dd64183c762fd81463c6f8c4, cea73276f6260f2693dd85a9e7256aecd, cccfedd58c4dc6e2f006ff1dc4e14488f)
        lanzarPrincipal()
        TraducirIdioma()


        If LCase(c77949b6433da01d9687799601ba551bc._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7465)) Or LCase(c77949b6433da01d9687799601ba551bc._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7474)) Then
            'Hay que Conectar con Servidor
            c30a0387c85a40031f06fe477d75be7c1 = True
            c3a61e90e1adc0519cfd710b77abfee4a = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(23496)
        End If

    End Sub
#End Region

#Region "Propiedades"
    ''' <summary>
    ''' Returns one shared form. The arguments are used only when no instance exists yet. Later
    ''' calls ignore them and only bring the existing form to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String,
                   ByVal codigolista As Integer) _
                   As frmDiseñoFolio
        Get
            If (c5957625d8d7a34166d48ba6fa005ef4e Is Nothing) Then
                c5957625d8d7a34166d48ba6fa005ef4e = New frmDiseñoFolio(conexion, disco, proc, tamaño, idiomaTrad, codigolista)
            Else
                c5957625d8d7a34166d48ba6fa005ef4e.Activate()
            End If
            Return c5957625d8d7a34166d48ba6fa005ef4e
        End Get
    End Property

#End Region

#Region "Funciones"
    Public Sub lanzarPrincipal()
        ' The flag is kept False while controls are set up and the colour settings are built, then
        ' set back to True.
        Me.cd565c76b43ac110406895bfff5fa7f50 = False
        InitializeComponent()
        ' Colour settings are keyed by the assembly name, a separator and this form's full type
        ' name.
        c4d1a7b2d158dda2f28c85f03de529994 = New Colorear(c7ded48e0dd64183c762fd81463c6f8c4, cea73276f6260f2693dd85a9e7256aecd, cccfedd58c4dc6e2f006ff1dc4e14488f, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1402) & Me.GetType().ToString())

        Me.cd565c76b43ac110406895bfff5fa7f50 = True

        CType(c4d1a7b2d158dda2f28c85f03de529994, Colorear).ColorearFormulario(CType(Me, Form))

        ' Scales the form to the primary screen's working area.
        ceb4774d946d2289b3a8619f713d75ce3.CambiarTamaño(CType(Me, Form), CType(Me.Width, Integer), CType(Me.Height, Integer),
                                    System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height, True)
        ' Width and height are saved after resizing, so they hold the scaled size.
        c6e52a312a868d6baa249fae9e1ae6ff1 = Me.Width
        c14da08241db52446ee5084e6231c1624 = Me.Height
        ' The edit restriction is looked up by the form's Name.
        c77a2936da245ac706893d03abe18ced1 = c4d1a7b2d158dda2f28c85f03de529994.ObtenerRestriccionModificar(Me.Name)

    End Sub

    Private Sub TraducirIdioma()

        ' Translation is skipped when the language matches this value. The flag is False only
        ' while TraducirFormulario runs.
        If ca2883b718951ee1f17ee67d1e1d42752 <> A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7654) Then
            Me.cd565c76b43ac110406895bfff5fa7f50 = False
            cd97c9029a4a65d47e17565ed7817bfac = New Idiomas()
            Me.cd97c9029a4a65d47e17565ed7817bfac.TraducirFormulario(c7ded48e0dd64183c762fd81463c6f8c4, CType(Me, Form))
            Me.cd565c76b43ac110406895bfff5fa7f50 = True
        End If

    End Sub

    Public Sub AbroConexionInformes()
        ' Same database file that ObtenerDisco_Procesador reads.
        Dim conec As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5247) & Application.StartupPath + A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7489)
        c33dce359690f5a4d929c09e245a8f778 = New OleDbConnection(conec)
    End Sub

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs are cleared first, so they stay empty when the settings query returns no
        ' row. Only the first row is read.
        disco = ""
        procesador = ""
        Dim coneccion As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5247) & Application.StartupPath + A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7489)
        Dim conexionLocal As New OleDbConnection(coneccion)
        Dim dr2 As DataTableReader = Nothing
        Try
            conexionLocal.Open()
            Dim controlBD As New ConexionBD(conexionLocal)
            dr2 = controlBD.ConsultaBD_DataTableReader(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7520))
            If dr2.Read() = True Then
                disco = CStr(dr2(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7581)))
                procesador = CStr(dr2(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7592)))
            End If
        Finally
            If dr2 IsNot Nothing Then dr2.Close()
            conexionLocal.Close()
        End Try
    End Sub

    Public Function obtenerNombreBD() As String
        Dim aux As String = ""

        ' Local database: the name is the data source's file name, cut at the first separator. An
        ' empty data source gives an empty name.
        aux = Split(System.IO.Path.GetFileName(c7ded48e0dd64183c762fd81463c6f8c4.DataSource), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(6152))(0)

        ' Server connection: the name comes from the Database property instead.
        If LCase(c7ded48e0dd64183c762fd81463c6f8c4.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7465)) Or LCase(c7ded48e0dd64183c762fd81463c6f8c4.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7474)) Then 'Conectar con Servidor
            aux = c7ded48e0dd64183c762fd81463c6f8c4.Database
        End If

        ' Always returned in upper case.
        obtenerNombreBD = UCase(aux)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso c212017d97ee6570f72488583124e94bf IsNot Nothing Then
                c212017d97ee6570f72488583124e94bf.Dispose()
            End If
        Finally
            ' The base Dispose runs even if disposing the components fails.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "Variables"
    Private caf556cba13acaf3e5e0389d60e9917af As Boolean = False 'Form2.bloquear
    Private cce194c451ede01cb89e9f95b47fa369d As Boolean = False 'Form2.bloquear2
    Private c06fe468a047f3242fb63c8d52f294be2 As Boolean = False 'Form2.bloquear3
    Private c77949b6433da01d9687799601ba551bc As ConexionBD
    Private c3ffb4dfc07574ef5088b0aa678d83cd2 As New DataSet ' dt

#Region "metodosExportar"

    'c1SpoolerProciente
    Private c4ffbdd2c46f2d820de87952dd49d3a7b As Boolean = False
    Private c6a0fdd978a7d26c65dc5cf01c5b068f2 As String = ""
#End Region

    Private cf1b489b85a670e1107b7017aa125f93a As Long = -1
    Private c9134439e89d3576eb23014527a116548 As String = "" ' Form3.aux
    Private c77a2936da245ac706893d03abe18ced1 As Boolean = True 'Form3.restriccionModificar
    Private cd565c76b43ac110406895bfff5fa7f50 As Boolean = True 'Form3.bloquearTraduccion
    Private c9bd1e53f26099575e0c87e153fdd0b9e As String = ""

    Private c39352a1a3415944a870cba90173bb376 As Integer = 0
    Private ca3a66825f462d67de5f2483276262e0b As Integer = 78
    Private c6ac1acd75912df3c1c00d9463ca4c2b5 As Integer = 78
    Private ca2d747edb9d8fa7749652ec689b5bc28 As String = ""
    Private c45dbb5a17da5e768d8747942cc459865 As String = ""
    Private c8dab223ea9895e71b8f5f861728ca779 As Integer = 38

    Private c5c3f04d1c3169150af9a5e8de2d548b7 As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(19995)

#Region "variables conjunto-base"

#End Region

#End Region

End Class
