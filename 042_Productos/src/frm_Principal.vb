' Declares the fields of a designer-generated Windows Forms form class: database connections,
' helper objects, values for the record being edited, and the controls laid out on the form. Every
' field is per-instance except _instance, which is Shared. Controls and the two ObjetoPanel fields
' are declared WithEvents, so a method with a Handles clause naming one of them is attached to
' that object's events when the field is assigned and detached when it is replaced. The Imports of
' System.Drawing.Image brings that type's Shared members into scope unqualified.
Imports Avisos
Imports Utilidades
Imports PanelTactil
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form
    ''' *****************************************************************
    ''' Descripcion: Clase principal para el manejo de productos
    ''' *****************************************************************

    '******************************************************************************
    '************************* VARIABLES INDEPENDIENTES ***************************
    '******************************************************************************

    Dim _licensing As Utilidades1

    ''' <summary>
    ''' Starts as False, the default VB gives a Boolean field until it is assigned.
    ''' </summary>
    Dim _isNewRecord As Boolean
    ''' <summary>
    ''' Starts as Nothing rather than an empty string until assigned, so code reading it first must
    ''' allow for Nothing.
    ''' </summary>
    Dim _currentFilter As String

    '******************************************************************************
    '************************* VARIABLES COMPARTIDAS ******************************
    '******************************************************************************
    Dim _dbConnection As ConexionBD

    ''' <summary>
    ''' A 64-bit Long that starts at 0 until a record identifier is stored in it.
    ''' </summary>
    Dim _currentProductId As Long
    Dim _currentAction As String
    ''' <summary>
    ''' Color is a structure, so this field is never Nothing; until assigned it holds Color.Empty,
    ''' which has all components at zero and is not the same value as Color.Black.
    ''' </summary>
    Dim _borderColor As Color

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new ObjetoPanel moves any Handles-bound
    ''' handlers to the new object, and setting it to Nothing unhooks them.
    ''' </summary>
    Friend WithEvents objpanel_Prov As ObjetoPanel
    Friend WithEvents objpanel_Secc As ObjetoPanel

    '__________________________________________________________
    '_________________ Conexiones OLEDB _______________________
    '__________________________________________________________
    Dim _accessConnection As OleDbConnection
    ''' <summary>
    ''' A second, separate OleDbConnection field; like the first it is Nothing until a connection
    ''' object is assigned to it.
    ''' </summary>
    Dim _accessConnectionBackup As OleDbConnection

    '******************************************************************************
    '************************* OBJETOS COMPARTIDOS ********************************
    '******************************************************************************
    Dim _resizer As Redimensionar
    ''' <summary>
    ''' Both helper fields start as Nothing, so they must be assigned before any member of theirs is
    ''' called or a NullReferenceException follows.
    ''' </summary>
    Dim _colorPalette As Colorear

    Dim _initialVariables As VariablesIniciales

    Dim _employeeFilterStart As String
    Dim _barcodeText As String
    ''' <summary>
    ''' Being Double, this value and the next start at 0.0, and dividing by them when zero gives
    ''' Infinity or NaN instead of raising an exception.
    ''' </summary>
    Dim _costValue As Double
    Dim _marginValue As Double
    Dim _appVersion As String
    Dim _unitName As String
    Dim _recordKind As String

    Dim _languages As Idiomas

    ''' <summary>
    ''' Shared, so one value exists for the whole class and every form of this type sees the same
    ''' reference; it is Nothing until assigned.
    ''' </summary>
    Private Shared _instance As frm_Principal

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the thread that owns the form's message loop, so its
    ''' handler can update controls without marshalling.
    ''' </summary>
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents chMostrarEnCaja As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optPeso As System.Windows.Forms.RadioButton
    Friend WithEvents optUnidades As System.Windows.Forms.RadioButton
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents bt_botonSig As System.Windows.Forms.Button
    Friend WithEvents bt_botonAnt As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblEjemploColor As System.Windows.Forms.Label
    Friend WithEvents picImagen As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These three option buttons sit in the same container, Panel2, so Windows Forms lets only one
    ''' of them be checked at a time.
    ''' </summary>
    Friend WithEvents optA As System.Windows.Forms.RadioButton
    Friend WithEvents optI As System.Windows.Forms.RadioButton
    Friend WithEvents optV As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCI As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtStockMinimo As System.Windows.Forms.TextBox
    Friend WithEvents txtSalida As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSegundoImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbProveedor As System.Windows.Forms.ComboBox
    Friend WithEvents cbSeccion As System.Windows.Forms.ComboBox
    Friend WithEvents txtCodigoBarras As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStock As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtEntrada As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtmargen As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCoste As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtImpuesto As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    ''' <summary>
    ''' The two touch panels are WithEvents like the standard controls, so their events reach
    ''' handlers through Handles clauses in the same way.
    ''' </summary>
    Friend WithEvents panelSecciones As PanelTactil.PanelTactil
    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid field is reassigned only through the designer fields, and a Handles clause on it
    ''' follows whichever DataGridView instance the field holds.
    ''' </summary>
    Friend WithEvents grid_Productos As System.Windows.Forms.DataGridView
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
    Friend WithEvents cmdNuevoCodigo As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdRecuperar As System.Windows.Forms.Button
    Friend WithEvents cmdQuitarImagen As System.Windows.Forms.Button
    ''' <summary>
    ''' The help button's type is written with its full namespace because BotonAyuda is not among
    ''' the imported namespaces.
    ''' </summary>
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtCodCabys As System.Windows.Forms.TextBox
    Friend WithEvents cmbCodTarifaImpuesto As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblDll As System.Windows.Forms.Label
    Friend WithEvents cmdImprimirEtiqueta As System.Windows.Forms.Button
    Friend WithEvents frPrecioXMedida As System.Windows.Forms.Panel
    Friend WithEvents txtPrecioXMedida As System.Windows.Forms.TextBox
    Friend WithEvents lblPrecioXMedida As System.Windows.Forms.Label
    ''' <summary>
    ''' Last designer-declared control; like every control field here it is Nothing until it is
    ''' created and assigned.
    ''' </summary>
    Friend WithEvents Label35 As System.Windows.Forms.Label
End Class
