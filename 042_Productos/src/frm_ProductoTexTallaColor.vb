' Declares the state of a Windows Forms form: two OleDb connections and a database path, helper
' objects, values for the record being worked on, flags for editing and searching, and the
' designer controls and touch-panel objects the form shows. Only field declarations appear here;
' the Partial keyword lets other declarations of the same class supply the members that read and
' write them. Controls declared WithEvents can be wired to handlers with Handles clauses anywhere
' in the class. Every field starts at its type default (Nothing, 0 or False) until some member
' assigns it.
Imports Utilidades
Imports System.Data.OleDb
Imports PanelTactil


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_ProductoTexTallaColor
    Inherits System.Windows.Forms.Form

#Region "Variables Globales"
    'Comunes
    Dim _mainForm As Principal
    Dim _accessConnection As OleDbConnection      'Conexión con la Base de Datos
    ''' <summary>
    ''' A second OleDbConnection object, separate from _accessConnection, so each must be opened,
    ''' closed and disposed on its own; it is Nothing until assigned.
    ''' </summary>
    Dim _secondaryConnection As OleDbConnection
    ''' <summary>
    ''' Class-level Dim fields such as this are Private; this one holds Nothing, not an empty
    ''' string, until set.
    ''' </summary>
    Dim _databasePath As String

    Dim _languageHelper As Idiomas

    ''' <summary>
    ''' Both helper references stay Nothing until created, so any use before that throws
    ''' NullReferenceException.
    ''' </summary>
    Dim _resizeHelper As Utilidades.Redimensionar
    Dim _colorHelper As Utilidades.Colorear

    Dim _initialValues As VariablesIniciales

    ''' <summary>
    ''' These strings start as Nothing; in VB, = treats Nothing as equal to "", but calling a member
    ''' such as .Length or .Trim on it throws.
    ''' </summary>
    Dim _companyName As String
    Dim _currentBarcode As String
    ''' <summary>
    ''' Double is binary floating point, so price and margin arithmetic can drift from exact
    ''' decimals; for example, 0.1 + 0.2 gives 0.30000000000000004.
    ''' </summary>
    Dim _priceValue As Double
    Dim _marginValue As Double
    Dim _selectedSize As String
    Dim _licenseFile As String


    ''' <summary>
    ''' Shared, so one slot serves the whole class rather than each instance; whatever it references
    ''' stays reachable until the slot is cleared.
    ''' </summary>
    Private Shared _instance As frm_ProductoTexTallaColor

#End Region

    ''' <summary>
    ''' Container reference that starts as Nothing; components added to it can be disposed together
    ''' through the container.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' From here, controls are Friend WithEvents, so any code in the same assembly can reach them,
    ''' and reassigning one moves its Handles-bound handlers to the new object.
    ''' </summary>
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_NuevoCodigo As System.Windows.Forms.Panel
    Friend WithEvents fr_NuevoCodigo_2 As System.Windows.Forms.Panel
    Friend WithEvents lblProducto As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarCod As System.Windows.Forms.Button
    ''' <summary>
    ''' The grid's two text columns are declared as fields of their own below, so code can refer to
    ''' them by name instead of by index.
    ''' </summary>
    Friend WithEvents grid_Codigos As DataGridView
    Friend WithEvents codbarras As DataGridViewTextBoxColumn
    Friend WithEvents fechacodbarras As DataGridViewTextBoxColumn
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents txtNuevoCodigo As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents fm_boton As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents lblMensajeEliminar As System.Windows.Forms.Label
    Friend WithEvents cmdNuevoCodigo As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdRecuperar As System.Windows.Forms.Button
    Friend WithEvents cmdUltimo As System.Windows.Forms.Button
    Friend WithEvents cmdSiguiente As System.Windows.Forms.Button
    Friend WithEvents cmdAnterior As System.Windows.Forms.Button
    Friend WithEvents cmdPrimero As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents frPrecios As System.Windows.Forms.Panel
    Friend WithEvents btCerrarPrecios As System.Windows.Forms.Button
    Friend WithEvents frProductoTC As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarPrecio As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarPrecio As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtStockTC As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtCodBarrasTC As System.Windows.Forms.TextBox
    Friend WithEvents lblColorInfo As System.Windows.Forms.Label
    Friend WithEvents lblTallaInfo As System.Windows.Forms.Label
    Friend WithEvents lblNomProd As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPrecioTC As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCosteTC As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtImpTC As System.Windows.Forms.TextBox
    Friend WithEvents btMuestraPrecios As System.Windows.Forms.Button
    Friend WithEvents btMuestraStock As System.Windows.Forms.Button
    Friend WithEvents gridPrecios As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents frTallas As System.Windows.Forms.Panel
    Friend WithEvents lblNomProdTallaInfo As System.Windows.Forms.Label
    Friend WithEvents btCerrarTallas As System.Windows.Forms.Button
    ''' <summary>
    ''' PanelTactil controls come from the PanelTactil library imported at the top, not from
    ''' System.Windows.Forms.
    ''' </summary>
    Friend WithEvents panelTallas As PanelTactil.PanelTactil
    Friend WithEvents panelTallasAsignadas As PanelTactil.PanelTactil
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents frColores As System.Windows.Forms.Panel
    Friend WithEvents lblNomProdColorInfo As System.Windows.Forms.Label
    Friend WithEvents btCerrarColor As System.Windows.Forms.Button
    Friend WithEvents panelColores As PanelTactil.PanelTactil
    Friend WithEvents panelColoresAsignados As PanelTactil.PanelTactil
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btPrecios As System.Windows.Forms.Button
    Friend WithEvents btTallas As System.Windows.Forms.Button
    Friend WithEvents btcolores As System.Windows.Forms.Button
    Friend WithEvents cbMarca As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtCodProveedor As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents chMostrarEnCaja As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents picImagen As PictureBox
    Friend WithEvents lblEjemploColor As Label
    Friend WithEvents picColor As PictureBox
    Friend WithEvents txtCodigoBarras As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblFiltro As Label
    Friend WithEvents panelSeccionesF As PanelTactil.PanelTactil
    Friend WithEvents panelProveedoresF As PanelTactil.PanelTactil
    Friend WithEvents Label1 As Label
    Friend WithEvents grid_Productos As DataGridView
    Friend WithEvents Label24 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtnombre As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtcodigo As TextBox
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents lblCodigo As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents lblNomSeccion As Label
    Friend WithEvents lblNomProveedor As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents btDatosProducto As Button
    ''' <summary>
    ''' The type is given unqualified, so which Timer class this is depends on the imports in scope
    ''' for the project.
    ''' </summary>
    Friend WithEvents tmrPasos As Timer
    Friend WithEvents Panel2 As Panel
    Friend WithEvents panelSecciones As PanelTactil.PanelTactil
    Friend WithEvents Panel4 As Panel
    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents lblInfoEliminacion As Label
    Friend WithEvents lblInfoModificacion As Label
    Friend WithEvents lblInfoNuevo As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents lblMargen As Label
    Friend WithEvents txtmargen As TextBox
    Friend WithEvents cbTemporada As ComboBox
    Friend WithEvents lblTemporada As Label
    ''' <summary>
    ''' Columns declared as fields so code can address them directly; grid_Productos is declared
    ''' above.
    ''' </summary>
    Friend WithEvents CodigoCliente As DataGridViewTextBoxColumn
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
    Friend WithEvents Precio As DataGridViewTextBoxColumn
    Friend WithEvents cmdQuitarImagen As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents txtBuscaNomSeccion As TextBox
    Friend WithEvents Panel9 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtBuscaNombreProv As TextBox
    Friend WithEvents cmdImprimirEtiqueta As Button

    ''' <summary>
    ''' Integer starting at 0, which is also the first valid index of any list or grid row it might
    ''' point to.
    ''' </summary>
    Private _currentIndex As Integer
    Private _licenseHelper As Utilidades.Utilidades1
    ''' <summary>
    ''' These Booleans all start False, so autosave, editing, dirty and searching states are off
    ''' until a member sets them.
    ''' </summary>
    Private _autoSaveEnabled As Boolean
    Private _isEditing As Boolean
    Private _isDirty As Boolean
    Private _localSource As String
    Private _database As Utilidades.ConexionBD
    ''' <summary>
    ''' Integer field that starts at 0.
    ''' </summary>
    Private _numericDigits As Integer
    Private _isSearching As Boolean
    Private _searchText As String
    Private _productCodeText As String
    Private _sectionText As String
    ''' <summary>
    ''' Long starts at 0, so an identifier of 0 cannot be told apart from one that was never
    ''' assigned.
    ''' </summary>
    Private _productId As Long
    Private _colorText As String
    Private _currentAction As String
    Private _supplierText As String
    ''' <summary>
    ''' Long field that starts at 0 until a member assigns it.
    ''' </summary>
    Private _revision As Long

    ''' <summary>
    ''' Touch-panel objects declared WithEvents; assigning a new ObjetoPanel detaches Handles-bound
    ''' handlers from the old one and attaches them to the new one, and assigning Nothing leaves no
    ''' object raising events to them.
    ''' </summary>
    Friend WithEvents objpanel_ProvF As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_SeccF As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_ColorAsignado As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Color As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_TallaAsignada As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Talla As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' BindingSource reference that is Nothing until created.
    ''' </summary>
    Private _productBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Items are typed as Object, so code reading them must cast to the real type, and a wrong cast
    ''' fails only at run time; both lists are Nothing until created.
    ''' </summary>
    Private _assignedColors As List(Of Object)
    Private _assignedSizes As List(Of Object)
    ''' <summary>
    ''' Color is a structure whose default is Color.Empty, which differs from any named color,
    ''' including Transparent.
    ''' </summary>
    Private _highlightColor As System.Drawing.Color
    Private _isSelecting As Boolean
    ''' <summary>
    ''' Typed list of ProductVariant items that stays Nothing until a member creates it.
    ''' </summary>
    Private _colorEntries As List(Of ProductVariant)

End Class
