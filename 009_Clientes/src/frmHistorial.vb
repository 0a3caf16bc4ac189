' Sets up a client history form from a connection, paths, resizing and client/employee
' identifiers. Most settings start from `App.Reports` constant and string lookups as field
' initializers. The constructor stores its arguments, wraps the connection in `ConexionBD` and
' builds a connection key. It then calls `AbroConexionInformes`, `obtenerNombreBD` and
' `lanzarPrincipal` in that order. Only after those calls does it assign the client and employee
' codes, adjust the legacy flag and date format from the connection string, and call
' `LoadClienteData`.
Imports System.Data.OleDb
Imports Utilidades
Imports PanelTactil
Imports System.ComponentModel
Imports System.Text
Imports System.Security

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHistorial
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    Private _connection As OleDbConnection
    Private _auxConnection As OleDbConnection
    Private _resizer As Redimensionar
    Private _colorizer As Utilidades.Colorear
    ''' <summary>
    ''' Each form instance creates its own `VariablesIniciales` object when the field initializers
    ''' run.
    ''' </summary>
    Private _initialVariables As VariablesIniciales = New VariablesIniciales
    Private _diskPath As String
    Private _procedureName As String
    Private _anchoFormulario As Double
    Private _altoFormulario As Double
    Private _cadenaSistema As String
    Private _connectionKey As String
    Private _databaseName As String
    Private _languages As Utilidades.Idiomas
    Private _clientStoreName As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so this constant-based default is always
    ''' replaced by the `migracionCliente` argument.
    ''' </summary>
    Private _isClientMigrated As Boolean = (App.Reports.IntConstants.GetValue(6584) <> 0)
    Private _database As ConexionBD
    Private _clientId As Long
    ''' <summary>
    ''' The constructor replaces this default with `codigoEmpleado`, but only after
    ''' `lanzarPrincipal` has run, so any earlier call in the constructor still sees this
    ''' initializer value.
    ''' </summary>
    Private _employeeCode As Long = App.Reports.IntConstants.GetValue(6588)
    ''' <summary>
    ''' This format, and `_legacyMode` below, keep their initializer values unless the connection
    ''' string check in the constructor matches.
    ''' </summary>
    Private _dateFormat As String = App.Reports.StringTable.GetString(20932)
    Private _legacyMode As Boolean = (App.Reports.IntConstants.GetValue(6592) <> 0)
    Private _components As IContainer

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents fr_botones As Panel
    Friend WithEvents cmd_Ayuda As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents Frame4 As Panel
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button
    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents frObservaciones As Panel
    Friend WithEvents frModObsCaja As Panel
    Friend WithEvents frModObs As Panel
    Friend WithEvents txtobs As TextBox
    Friend WithEvents cmdCancelarMod As Button
    Friend WithEvents cmdAceptarMod As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents cmdNuevaObservacion As Button
    Friend WithEvents lb_Observaciones As DataGridView
    Friend WithEvents cmdModificarObservacion As Button
    Friend WithEvents cmd_Consumo As Button
    Friend WithEvents cmd_Observaciones As Button
    Friend WithEvents cldHasta As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents cldDesde As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents lblNomCliente As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents gridConsumo As DataGridView
    Friend WithEvents cmdBonos As Button
    Friend WithEvents PanelConsumo As Panel
    Friend WithEvents cmdTickets As Button
    Friend WithEvents cmdFacturas As Button
    Friend WithEvents numFac As DataGridViewTextBoxColumn
    Friend WithEvents NumAbono As DataGridViewTextBoxColumn
    Friend WithEvents NumTRegalo As DataGridViewTextBoxColumn
    Friend WithEvents NumConsumo As DataGridViewTextBoxColumn
    Friend WithEvents fechaConsumo As DataGridViewTextBoxColumn
    Friend WithEvents unidades As DataGridViewTextBoxColumn
    Friend WithEvents itemconsumo As DataGridViewTextBoxColumn
    Friend WithEvents empleadoconsumo As DataGridViewTextBoxColumn
    Friend WithEvents precioconsumo As DataGridViewTextBoxColumn
    Friend WithEvents pago As DataGridViewTextBoxColumn
    Friend WithEvents caracteristicaventa As DataGridViewTextBoxColumn
    Friend WithEvents tipo_venta As DataGridViewTextBoxColumn
    Friend WithEvents ImpFactura As DataGridViewImageColumn
    Friend WithEvents ImpTicket As DataGridViewImageColumn

    ' 05171 recupero configuración de impresora y hago ticekt y recibo de hisorial a través de panel
    Public impresoraTicket As String = ""
    Public numCaracteresImp As Integer = App.Reports.IntConstants.GetValue(6596)
    Public imprimirticket As Boolean = (App.Reports.IntConstants.GetValue(6600) <> 0)
    Public abrirCajetin As Boolean = (App.Reports.IntConstants.GetValue(6604) <> 0)
    ''' <summary>
    ''' `secuenciaCorte` and `puerto`, like `impresoraTicket`, start empty and are not assigned in
    ''' the constructor, while the numeric and flag printer settings come from constant lookups.
    ''' </summary>
    Public secuenciaCorte As String = ""
    Public puerto As String = ""
    Public NumDecimales As Integer = App.Reports.IntConstants.GetValue(6608)

    Friend WithEvents objPanel_Empleado As ObjetoPanel
    Private _hasDoubleNumbering As Boolean = (App.Reports.IntConstants.GetValue(6612) <> 0)
    Private _isCajaView As Boolean = (App.Reports.IntConstants.GetValue(6616) <> 0)
    ''' <summary>
    ''' It has no initializer, so it is `False` until something assigns it.
    ''' </summary>
    Private _hasTickets As Boolean
    Private _numberingValue As String = App.Reports.StringTable.GetString(36230)

#End Region
#Region "Load"
    ''' <summary>
    ''' The arguments are stored positionally, with `idiomaTrad` going to `_cadenaSistema` and
    ''' `tamaño` to `_resizer`.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, ByVal nomTiendaCliente As String, ByVal migracionCliente As Boolean, ByVal codigoEmpleado As Long, ByVal codigoCliente As Long)

        _connection = conexion
        _database = New ConexionBD(_connection)
        _diskPath = disco
        _procedureName = proc
        _resizer = tamaño
        _cadenaSistema = idiomaTrad
        _clientStoreName = nomTiendaCliente
        _isClientMigrated = migracionCliente

        ' The two parts are joined with no separator: a disk path "D:\App\" and procedure "Cli"
        ' give "D:\App\Cli". The key is set before the three calls that follow.
        _connectionKey = _diskPath & _procedureName
        ' The calls run in this fixed order: `AbroConexionInformes` first, then `obtenerNombreBD`,
        ' whose result is kept in `_databaseName`, then `lanzarPrincipal`.
        AbroConexionInformes()
        _databaseName = obtenerNombreBD()
        lanzarPrincipal()

        ' 05753 Cargo id empleado para sacar nombre entero
        _clientId = codigoCliente
        ' Both codes are assigned after `lanzarPrincipal`. During the earlier calls, `_clientId`
        ' is still the Long default 0, and `_employeeCode` is still its initializer value.
        _employeeCode = codigoEmpleado
        ' `LCase` lowers only the connection string, and each looked-up string is compared as it
        ' stands. Because `Or` does not short-circuit, both `Contains` tests always run, and a
        ' match on either one switches the legacy flag and the date format.
        If LCase(_database._conexion.ConnectionString).Contains(App.Reports.StringTable.GetString(324)) Or LCase(_database._conexion.ConnectionString).Contains(App.Reports.StringTable.GetString(333)) Then
            _legacyMode = App.Reports.IntConstants.GetValue(6620) <> 0
            _dateFormat = App.Reports.StringTable.GetString(20953)
        End If

        ' `LoadClienteData` is called last, so by then the client code, the employee code, the
        ' legacy flag and the date format are all final.
        LoadClienteData()
    End Sub
#End Region

End Class
