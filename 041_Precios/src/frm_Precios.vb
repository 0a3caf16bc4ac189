' Declares the state of a Windows Forms form: two OleDb connections, helper objects from
' Utilidades for resizing, coloring, languages and a database connection, string and number
' settings, and the controls the form shows. The controls are declared WithEvents, so methods of
' the class can bind to their events with Handles clauses. A Shared field holds one reference for
' the whole class, which every instance sees.
Imports Utilidades.ConstantesVB
Imports Utilidades.Formatear
Imports System.ComponentModel
Imports Utilidades.Moneda
Imports PanelTactil
Imports Utilidades.GUI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Precios
	Inherits System.Windows.Forms.Form

#Region "Declaracion de variables"
	''' <summary>
	''' A class-level Dim makes a field Private, so only code inside frm_Precios can reach these two
	''' connections. Both start as Nothing until they are assigned.
	''' </summary>
	Dim _dbConnection As OleDb.OleDbConnection
	Dim _secondaryConnection As OleDb.OleDbConnection

	Private _resizer As Utilidades.Redimensionar
	Private _colorizer As Utilidades.Colorear
	''' <summary>
	''' This String field and the others in the class start as Nothing until assigned, so any code
	''' that reads them earlier must handle Nothing.
	''' </summary>
	Dim _licenseKey As String
	Dim _defaultLanguage As String
	''' <summary>
	''' Width and height are stored as Double rather than Integer, so they can keep fractional
	''' values.
	''' </summary>
	Dim _formWidth As Double
	Dim _formHeight As Double

    Dim _expirationInfo As String
    Dim _originText As String
    Dim _selectedSupplier As String

    Private _languages As Utilidades.Idiomas
	''' <summary>
	''' Because this field is Shared, the class has one reference rather than one per form. While it
	''' points at a form, that form stays reachable by the garbage collector.
	''' </summary>
	Private Shared _activeInstance As frm_Precios
	' instancia única del formulario

	Private _components As IContainer
	''' <summary>
	''' With WithEvents, assigning a new object to a field moves every handler declared with Handles
	''' from the old object to the new one.
	''' </summary>
	Friend WithEvents tmrIdiomas As Timer
	Friend WithEvents LblInfo_Zoom3 As Label
	Friend WithEvents LblInfo_Zoom4 As Label
	Friend WithEvents LblInfo_Zoom1 As Label
	Friend WithEvents lblInfo_bandera As Label
	Friend WithEvents LblInfo_Zoom2 As Label
	Friend WithEvents frHijo As Panel
	Friend WithEvents txtCoste As TextBox
	Friend WithEvents Label2 As Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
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
	Friend WithEvents Panel4 As Panel
	Friend WithEvents Label11 As Label
	Friend WithEvents Label10 As Label
	Friend WithEvents Label9 As Label
	Friend WithEvents Label8 As Label
	Friend WithEvents Label7 As Label
	Friend WithEvents cmdImpuesto As Button
	Friend WithEvents cmdServicios As Button
	Friend WithEvents cmdProductos As Button
	Friend WithEvents Panel3 As Panel
	Friend WithEvents optXProv As RadioButton
	Friend WithEvents optTodosProv As RadioButton
	Friend WithEvents Panel2 As Panel
	Friend WithEvents optSinRedondeo As RadioButton
	Friend WithEvents optConRedondeo As RadioButton
	Friend WithEvents Label6 As Label
	Friend WithEvents Label5 As Label
	Friend WithEvents Label4 As Label
	Friend WithEvents txtMargen As TextBox
	Friend WithEvents Label3 As Label
	Friend WithEvents txtPrecio As TextBox
	Friend WithEvents Label1 As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAceptar As Button
	Friend WithEvents lblProv As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents Label13 As Label
    Friend WithEvents frCambio As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents txtNuevo As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtOrigen As TextBox
    Friend WithEvents gridImpuestos As DataGridView
    Friend WithEvents Label17 As Label
    Friend WithEvents frProgreso As Panel
    Friend WithEvents BarraCambio As ProgressBar
    Friend WithEvents Label18 As Label
    Friend WithEvents tipo As DataGridViewTextBoxColumn
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents lblSeleccion As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents frMargen As Panel
    Friend WithEvents frPrecio As Panel
    Friend WithEvents frCoste As Panel
	Friend WithEvents Group_Panel1 As GroupBox
	Friend WithEvents group_frImpuestos As GroupBox
    Friend WithEvents Group_frProveedores As GroupBox
	Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents lblDll As Label
    ''' <summary>
    ''' A Boolean field is False until code sets it.
    ''' </summary>
    Private _workdayEnabled As Boolean
	Private _foldersPerColumn As String
	''' <summary>
	''' This starts at 0 until CargarDatosIniciales reads the FTP port.
	''' </summary>
	Private _ftpPort As Integer

	Private _database As Utilidades.ConexionBD
	Private _migration As Boolean
	Private _storeName As String
	''' <summary>
	''' Long is a 64-bit type, so this identifier can hold values beyond the Integer range.
	''' </summary>
	Private _recordId As Long

	Private _filterText As String
	Private _priceMode As String
    ''' <summary>
    ''' This field is declared WithEvents like the controls, so Handles clauses can bind to its
    ''' events and follow any new object assigned to it.
    ''' </summary>
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
#End Region
End Class
