' Builds and configures a single-instance Windows Forms window from a database connection, a disk
' and processor pair, a resize helper and a language setting. Each constructor first sets up the
' connection state, then runs lanzarPrincipal, which creates the controls, colors and resizes them
' and reads the modify restriction. TraducirIdioma runs after that. Finally, both constructors
' check the connection string to choose between local and server mode. The order matters:
' lanzarPrincipal needs conex and objDimensionar already assigned, and obtenerNombreBD needs
' conex. The Instance property hands out the one shared form.
Imports CodigoBarras.frmImportarExportar
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms

Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    ''' <summary>
    ''' Main connection, also handed to Colorear, Idiomas and Redimensionar.
    ''' </summary>
    Private conex As OleDbConnection
    ''' <summary>
    ''' Created by AbroConexionInformes from the startup path but not opened there.
    ''' </summary>
    Private conexionInformes As OleDbConnection
    Private objDimensionar As Redimensionar

    Private objColorear As Colorear

    Private miDisco As String
    Private miProc As String

    Private ancho_Grande As Double
    Private alto_Grande As Double
    Private varIdioma As String
    Private NombreBD As String
    Private varNombreBD As String
    Private idioma As Idiomas
    Private codigoConfiguracion As Long
    Private siCodigoLista As Integer

    ''' <summary>
    ''' Initial message text; both constructors replace it when the connection is detected as a
    ''' server connection.
    ''' </summary>
    Private mensaje As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(23475)
    Private siSqlServer As Boolean = False

    Private Shared instancia As frmDiseñoFolio

    Private componentes As System.ComponentModel.IContainer
#End Region

#Region "Constructores"
    Public Sub New(conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String,
                   ByVal codigolista As Integer)
        conex = conexion
        conexion_BD = New ConexionBD(conex)
        miDisco = disco
        miProc = proc
        objDimensionar = tamaño
        varIdioma = idiomaTrad
        siCodigoLista = codigolista
        ' NombreBD is the plain concatenation of the disk and processor strings.
        NombreBD = miDisco & miProc
        AbroConexionInformes()
        varNombreBD = obtenerNombreBD()
        lanzarPrincipal()

        TraducirIdioma()

        ' Only this constructor sets codigoConfiguracion to -1; the parameterless one leaves the
        ' Long default of 0.
        codigoConfiguracion = -1


        ' The connection string is lowercased, and if it contains either of two markers the form
        ' switches to server mode and swaps the message.
        If LCase(conexion_BD._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7465)) Or LCase(conexion_BD._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7474)) Then
            'Hay que Conectar con Servidor
            siSqlServer = True
            mensaje = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(23496)
        End If

    End Sub

    Public Sub New()
        ' This must run first because miDisco and miProc are empty until it fills them, and
        ' NombreBD and Redimensionar both use them.
        ObtenerDisco_Procesador(miDisco, miProc)

        NombreBD = miDisco & miProc
        AbroConexionInformes()

        conexion_BD = ConexionBD.AbrirConexion()

        conex = conexion_BD._conexion
        varNombreBD = obtenerNombreBD()
        ' objDimensionar has to exist before lanzarPrincipal, which calls its CambiarTamaño.
        objDimensionar = New Redimensionar(conex, miDisco, miProc)
        lanzarPrincipal()
        TraducirIdioma()


        If LCase(conexion_BD._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7465)) Or LCase(conexion_BD._conexion.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7474)) Then
            'Hay que Conectar con Servidor
            siSqlServer = True
            mensaje = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(23496)
        End If

    End Sub
#End Region

#Region "Propiedades"
    ''' <summary>
    ''' The first call builds the form from the arguments; later calls ignore every argument and
    ''' only activate and return the existing form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String,
                   ByVal codigolista As Integer) _
                   As frmDiseñoFolio
        Get
            If (instancia Is Nothing) Then
                instancia = New frmDiseñoFolio(conexion, disco, proc, tamaño, idiomaTrad, codigolista)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

#End Region

#Region "Funciones"
    Public Sub lanzarPrincipal()
        ' bloquearTraduccion stays False while the designer code runs and is set back to True once
        ' it finishes; TraducirIdioma does the same around the translator.
        Me.bloquearTraduccion = False
        InitializeComponent()
        ' Colorear is keyed by the assembly name, a fixed separator and the form's full type name.
        objColorear = New Colorear(conex, miDisco, miProc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1402) & Me.GetType().ToString())

        Me.bloquearTraduccion = True

        objColorear.ColorearFormulario(Me)

        ' The form's size is scaled against the primary screen's working area, and the resulting
        ' size is then stored as ancho_Grande and alto_Grande.
        objDimensionar.CambiarTamaño(Me, CType(Me.Width, Integer), CType(Me.Height, Integer),
                                    System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height, True)
        ancho_Grande = Me.Width
        alto_Grande = Me.Height
        siRestriccionModificar = objColorear.ObtenerRestriccionModificar(Me.Name)

    End Sub

    Private Sub TraducirIdioma()

        ' Translation is skipped when varIdioma equals one fixed value.
        If varIdioma <> A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7654) Then
            Me.bloquearTraduccion = False
            idioma = New Idiomas()
            Me.idioma.TraducirFormulario(conex, Me)
            Me.bloquearTraduccion = True
        End If

    End Sub

    Public Sub AbroConexionInformes()
        Dim conec As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5247) & Application.StartupPath + A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7489)
        conexionInformes = New OleDbConnection(conec)
    End Sub

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs are cleared first, so they stay empty when the query returns no row.
        disco = ""
        procesador = ""
        Dim coneccion As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(5247) & Application.StartupPath + A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7489)
        Dim conexionLocal As New OleDbConnection(coneccion)
        Dim dr2 As DataTableReader = Nothing
        Try
            conexionLocal.Open()
            Dim controlBD As New ConexionBD(conexionLocal)
            ' Only the first row is read; its two named columns supply disk and processor.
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

        ' Keeps the part of the DataSource file name before the first separator, or the whole name
        ' if the separator is absent.
        aux = Split(System.IO.Path.GetFileName(conex.DataSource), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(6152))(0)

        ' On a server connection the file-based name is replaced by the connection's Database
        ' name; either way the result is uppercased.
        If LCase(conex.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7465)) Or LCase(conex.ConnectionString).Contains(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(7474)) Then 'Conectar con Servidor
            aux = conex.Database
        End If

        obtenerNombreBD = UCase(aux)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso componentes IsNot Nothing Then
                componentes.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "Variables"
    Private bloquear As Boolean = False 'Form2.bloquear
    Private bloquear2 As Boolean = False 'Form2.bloquear2
    Private bloquear3 As Boolean = False 'Form2.bloquear3
    Private conexion_BD As ConexionBD
    Private dt As New DataSet ' dt

#Region "metodosExportar"

    'c1SpoolerProciente
    Private c4ffbdd2c46f2d820de87952dd49d3a7b As Boolean = False
    Private c6a0fdd978a7d26c65dc5cf01c5b068f2 As String = ""
#End Region

    Private codigoSubfamiliaExterior As Long = -1
    Private aux As String = "" ' Form3.aux
    Private siRestriccionModificar As Boolean = True 'Form3.restriccionModificar
    Private bloquearTraduccion As Boolean = True 'Form3.bloquearTraduccion
    Private c9bd1e53f26099575e0c87e153fdd0b9e As String = ""

    Private alto_min As Integer = 0
    Private alto_t As Integer = 78
    Private alto_linea As Integer = 78
    Private secuenciaCorte As String = ""
    Private puerto As String = ""
    Private c8dab223ea9895e71b8f5f861728ca779 As Integer = 38

    Private _disenoElegido As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(19995)

#Region "variables conjunto-base"

#End Region

#End Region

End Class
