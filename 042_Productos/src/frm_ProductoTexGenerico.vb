' Declares the state of a Windows Forms form for generic textile products, with no methods of its
' own in this part. It holds two OleDb connections, helper objects from Utilidades, and the codes,
' prices and selections that code elsewhere in the partial class reads and writes. Event-raising
' controls include labels, combo boxes, buttons and PanelTactil touch panels.
Imports System.Data.OleDb
Imports PanelTactil
Imports Utilidades

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_ProductoTexGenerico
    Inherits System.Windows.Forms.Form

    Private _mainForm As Principal
    Private _connection As OleDbConnection
    Private _dbConnectionSecondary As OleDbConnection
    Private _selectedCode As String
    Private _languageHelper As Utilidades.Idiomas
    Private _resizeHelper As Utilidades.Redimensionar
    Private _colorHelper As Utilidades.Colorear
    Private _initialVariables As Utilidades.VariablesIniciales
    Private _originalCode As String
    Private _originalBarcode As String
    Private _costValue As Double
    Private _marginValue As Double
    Private _selectedSupplier As String
    Private _appTitle As String
    ''' <summary>
    ''' Shared means one reference for the whole class, so every open instance of this form reads
    ''' and overwrites the same value.
    ''' </summary>
    Private Shared _activeInstance As frm_ProductoTexGenerico
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any handler declared with Handles on these controls be attached
    ''' automatically whenever the field is assigned.
    ''' </summary>
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents cbMarca As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtCodProveedor As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents picImagen As PictureBox
    Friend WithEvents lblTituloTextil As Label
    Friend WithEvents lblInfoEliminando As Label
    Friend WithEvents lblInfoModificando As Label
    Friend WithEvents lblInfoAlta As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cbTemporada As ComboBox
    Friend WithEvents lblTemporada As Label
    Friend WithEvents cmdQuitarImagen As Button
    Friend WithEvents cmdImprimirEtiqueta As Button

    Private _licenseManager As Utilidades.Utilidades1
    Private _editing As Boolean
    Private _formReady As Boolean
    Private _confirmDelete As Boolean
    Private _activeMode As String
    Private _database As Utilidades.ConexionBD
    Private _currentIndex As Integer
    Private _isLoaded As Boolean
    Private _lastSearch As String
    Private _lastFilter As String
    Private _lastMessage As String
    Private _lastRecordId As Long
    Private _selectedColor As Color
    Private _selectedSize As String
    Private _selectedBrand As String
    Private _selectedSeason As String
    Private _selectedId As Long

    ''' <summary>
    ''' Colour and size each get two panels, one named for assigned values and one for the full set,
    ''' alongside the supplier and section panels.
    ''' </summary>
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_ColorAsignado As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Color As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_TallaAsignada As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Talla As PanelTactil.ObjetoPanel

    Private _bindingSource As BindingSource
    ''' <summary>
    ''' Both lists hold Object, so any item type can be added and readers must cast what they take
    ''' out.
    ''' </summary>
    Private _pendingItems As List(Of Object)
    Private _pendingRemovals As List(Of Object)
    Private _isDirty As Boolean
    ''' <summary>
    ''' ProductEntry is a type nested in this form class, which is why it is named through
    ''' frm_ProductoTexGenerico.
    ''' </summary>
    Private _productEntries As List(Of frm_ProductoTexGenerico.ProductEntry)
End Class
