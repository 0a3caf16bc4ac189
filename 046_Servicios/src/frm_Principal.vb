' Declares the state of a Windows Forms window that edits records with a code, a name, a price,
' two tax values, a duration and a margin. The window also holds a services grid, record
' navigation and edit buttons, touch section panels, image boxes, language and zoom controls.
' Alongside the controls it keeps a licence helper, a hotel flag, a filter code, a database
' helper, two OLE DB connections, and resize, colour and language helpers. This part of the
' partial class has only declarations and no methods, so it sets no order of calls.
Imports System.Data.OleDb
Imports Utilidades

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    'Variables generales del formulario
    Private _licenseService As Utilidades1
    ''' <summary>
    ''' A Boolean field starts as False until code assigns it.
    ''' </summary>
    Private _isHotel As Boolean
    Private _filterCode As String

    Private _dbConnection As ConexionBD
    ''' <summary>
    ''' A Long field starts at 0 until a record id is stored, so 0 is what is read before any
    ''' assignment.
    ''' </summary>
    Private _lastRecordId As Long
    Private _currentAction As String
    Private _borderColor As Color

    ''' <summary>
    ''' These two touch-panel objects are declared without New, so they stay Nothing until assigned.
    ''' Assigning one attaches every handler declared with Handles on it, and replacing it detaches
    ''' those handlers from the old object.
    ''' </summary>
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Secc_Mto As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' Both connections start as Nothing and are separate objects, so opening or closing one has no
    ''' effect on the other.
    ''' </summary>
    Private _oleDbConnection As OleDbConnection
    Private _reportsConnection As OleDbConnection

    Private _formResizer As Redimensionar
    Private _colorizer As Colorear

    Private _dataSourceName As String
    Private _backupPath As String
    ''' <summary>
    ''' Both size fields are Double and start at 0 until set.
    ''' </summary>
    Private _formWidth As Double
    Private _formHeight As Double
    Private _sectionCode As String
    Private _displayFormat As String
    Private _statusMessage As String
    Private _languages As Idiomas

    ''' <summary>
    ''' Being Shared, this single slot is common to every frm_Principal instance in the application
    ''' domain. It holds at most one form reference at a time, and a later assignment replaces the
    ''' earlier one for all instances.
    ''' </summary>
    Private Shared _activeInstance As frm_Principal

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handler can read and
    ''' change the controls below without marshalling calls.
    ''' </summary>
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents chMostrarEnCaja As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents bt_botonSig As System.Windows.Forms.Button
    Friend WithEvents bt_botonAnt As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblEjemploColor As System.Windows.Forms.Label
    Friend WithEvents picImagen As System.Windows.Forms.PictureBox
    Friend WithEvents txtDuracion As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSegundoImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSeccion As System.Windows.Forms.Label
    Friend WithEvents panelSecciones As PanelTactil.PanelTactil
    ''' <summary>
    ''' The three DataGridViewTextBoxColumn fields that follow are kept as separate Friend fields,
    ''' so code can reach each column of this grid directly by field rather than by index or name.
    ''' </summary>
    Friend WithEvents grid_Servicios As System.Windows.Forms.DataGridView
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtcodigo As System.Windows.Forms.TextBox
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents fm_boton As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents lblMensajeEliminar As System.Windows.Forms.Label
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdRecuperar As System.Windows.Forms.Button
    Friend WithEvents cmdUltimo As System.Windows.Forms.Button
    Friend WithEvents cmdSiguiente As System.Windows.Forms.Button
    Friend WithEvents cmdAnterior As System.Windows.Forms.Button
    Friend WithEvents cmdPrimero As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMargen As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents panelSeccionesMto As PanelTactil.PanelTactil
    Friend WithEvents lblSeccionSeleccionada As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblFoto As System.Windows.Forms.Label
    Friend WithEvents picImagenTPV As System.Windows.Forms.PictureBox
    Friend WithEvents cmdQuitarImagen As System.Windows.Forms.Button
    ''' <summary>
    ''' These controls come from the BotonAyuda and LocucionVoz libraries rather than
    ''' System.Windows.Forms. Like the other WithEvents fields, their events bind through Handles on
    ''' the field.
    ''' </summary>
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents LocucionVozMini1 As LocucionVoz.LocucionVozMini
    Friend WithEvents lblDll As System.Windows.Forms.Label

End Class
