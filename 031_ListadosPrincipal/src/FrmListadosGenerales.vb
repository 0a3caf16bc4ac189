' Sets up the general reports menu form: its constructors load the shared AppSettings with the
' database connection, disk and processor names, screen layout, translation language and base
' path. They then open the reports connection, store the database name and call lanzarPrincipal.
' One constructor takes all of these from the caller. The other works them out itself and reads
' the language from the database. The shared Instance property keeps a single form, and the fields
' hold the cash, sales, statistics, stock and agenda/bonus report forms it opens.
Imports Utilidades
Imports System.Data.OleDb
Imports ProgramSupport

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmListadosGenerales
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    Private _scaleWidth As Double
    Private _scaleHeight As Double

    Private _initialized As Boolean = False
    Private _isClosing As Boolean = False
    Private _fontSize As Integer = 12
    ''' <summary>
    ''' Field initializers run before the constructor body, so this title is translated before
    ''' either constructor assigns AppSettings.idiomaTraducir.
    ''' </summary>
    Private _translatedTitle As String = StringTable.Traducir(50618)
    ''' <summary>
    ''' Captured once at construction with the time part dropped, so it stays at the opening day
    ''' even if the form remains open past midnight.
    ''' </summary>
    Private _today As Date = Date.Now.Date

    Dim _dbConnection As ConexionBD


    Dim _utilities As Utilidades1
    Dim _secondaryDbConnection As ConexionBD

    Dim _cashReportForm As Listados_Caja_Ventas.Listados_Caja
    Dim _salesReportForm As Listados_Caja_Ventas.Listados_Ventas

    Dim _statisticsReportForm As Listados_Estadisticas_Stock_Agenda_Bonos.Listados_Estadisticas
    Dim _stockReportForm As Listados_Estadisticas_Stock_Agenda_Bonos.Listados_Stock
    Dim _agendaBonusReportForm As Listados_Estadisticas_Stock_Agenda_Bonos.Listados_Agenda_Bonos
#End Region

    Public Sub New(conexion As System.Data.OleDb.OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)

        AppSettings.bd_pst = conexion

        Me._dbConnection = New ConexionBD(AppSettings.bd_pst)

        AppSettings.nom_disco = disco

        AppSettings.nom_procesador = proc

        AppSettings.ScreenLayout = tamaño

        AppSettings.idiomaTraducir = idiomaTrad

        ' Plain concatenation with no separator added, so disk "C:\" and processor "App\" give
        ' "C:\App\".
        AppSettings.ruta = AppSettings.nom_disco & AppSettings.nom_procesador

        Me.AbroConexionInformes()

        AppSettings.nom_bd = obtenerNombreBD()
        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' Opens its own connection and builds the layout object from it. Language defaults to
    ''' translated text 41490 unless the database row below supplies one.
    ''' </summary>
    Public Sub New()

        ObtenerDisco_Procesador(AppSettings.nom_disco, AppSettings.nom_procesador)

        _dbConnection = ConexionBD.AbrirConexion()

        AppSettings.bd_pst = _dbConnection._conexion
        AppSettings.ScreenLayout = New Redimensionar(AppSettings.bd_pst, AppSettings.nom_disco, AppSettings.nom_procesador)

        AppSettings.ruta = AppSettings.nom_disco & AppSettings.nom_procesador

        Me.AbroConexionInformes()

        AppSettings.nom_bd = obtenerNombreBD()
        AppSettings.idiomaTraducir = StringTable.Traducir(41490)

        Dim drVirtual As DataTableReader
        drVirtual = _dbConnection.ConsultaBD_DataTableReader(StringTable.Traducir(46105))
        ' Only the first row is read; if no row comes back, the default language stays.
        If drVirtual.Read Then

            ' IIf evaluates both branches, so the default text is always translated; a DBNull
            ' column falls back to it.
            AppSettings.idiomaTraducir = CStr(IIf(IsDBNull(drVirtual.Item(StringTable.Traducir(46160))) = True, StringTable.Traducir(41490), drVirtual.Item(StringTable.Traducir(46160))))

        End If

        lanzarPrincipal()

    End Sub

    Private Shared _instance As frmListadosGenerales
    ''' <summary>
    ''' Only the first call uses its arguments to build the form; later calls ignore them and just
    ''' bring the existing form to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmListadosGenerales
        Get
            If _instance Is Nothing Then
                _instance = New frmListadosGenerales(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents lblcontrolhorario As Button
    Friend WithEvents lblCumpleaños As System.Windows.Forms.Button
    Friend WithEvents lblPackServicios As System.Windows.Forms.Button
    Friend WithEvents lblFormasPago As System.Windows.Forms.Button
    Friend WithEvents lblEmpleados As System.Windows.Forms.Button
    Friend WithEvents lblGenClientes As System.Windows.Forms.Button
    Friend WithEvents lblCarteles As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCierreApertura As System.Windows.Forms.Button
    Friend WithEvents lblCierreApertura As System.Windows.Forms.Button
    Friend WithEvents cmdMascotas As System.Windows.Forms.Button
    Friend WithEvents lblMascotas As System.Windows.Forms.Button
    Friend WithEvents cmdFichaTecnica As Button
    Friend WithEvents lblFichaTecnica As Button

End Class
