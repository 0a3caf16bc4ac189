' Builds a form instance in a fixed order. The colour helper is created first and keyed by the
' assembly name, a string-table entry and the form's type name. Then the designer controls are
' created, size and position are applied, and the language is applied. Finally the caller's
' employee and boleta flag are stored. The other fields are filled from the string table and
' embedded data before the constructor body runs.
Imports Utilidades.Funciones
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAbonoVenta
    Inherits System.Windows.Forms.Form

    Private _colorizer As Utilidades.Colorear
    Private _employee As Global.App.AppGlobals.PersonRecord
    ''' <summary>
    ''' Field initializers run before the constructor body, so the public constructor always
    ''' replaces this embedded-data value with its _esBoleta argument.
    ''' </summary>
    Private _isBoleta As Boolean = (Global.App.EmbeddedData.ReadInt32(2384) <> 0)
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents CodMenu_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuesto_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents servido As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents tipoimpuesto_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codempleado_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo_venta_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codfamilia_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tienda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuesto_2_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoimpuesto_2_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents presupuesto_item As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents indice_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumFacturaPack_Consumo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodProducto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coste_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MargenComercial_Item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Public obj_Venta As Venta
    ' Tablas de artículos y tipos de línea que lee ObtenerDatosDetalle.
    Private Const tabla_productos As String = "Productos"
    Private Const tabla_productos_caja As String = "Productos_Caja"
    Private Const tipo_venta_producto_empleado As String = "Empleado"
    Private Const tipo_venta_producto_servicio As String = "Servicio"
    ''' <summary>
    ''' Has no initializer, so it starts at 0 until other code assigns it.
    ''' </summary>
    Private _numUltimaModificacion As Long
    ''' <summary>
    ''' These four fields are read afresh for every new instance, before any constructor code
    ''' executes.
    ''' </summary>
    Private _numSerie As String = Global.App.StringTable.GetString(7553)
    Private _tablaAbonos As String = Global.App.StringTable.GetString(7586)
    Private _filaSeleccionada As Integer = Global.App.EmbeddedData.ReadInt32(2388)
    Private _configValueB As Integer = Global.App.EmbeddedData.ReadInt32(2392)

    ''' <summary>
    ''' Takes the window's size and position and the employee as an untyped Object. It also takes
    ''' whether the sale is a boleta.
    ''' </summary>
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal _empleado As Object, ByVal _esBoleta As Boolean)

        '-------------------- Cambiar modo Color --------------------
        _colorizer = New Utilidades.Colorear(Global.App.AppGlobals.Connection, Global.App.AppGlobals.BusinessName, Global.App.AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & Global.App.StringTable.GetString(7617) & Me.GetType.ToString)
        '------------------------------------------------------------
        InitializeComponent()

        ' Runs only after InitializeComponent, so the designer-built controls already exist when
        ' the size and position are passed on.
        lanzarPrincipal(tamaño, posicion)
        ApplyLanguage()

        ' The Object argument is converted to PersonRecord on assignment, so a value of another
        ' type raises an exception here. Nothing is stored as Nothing.
        _employee = _empleado

        _isBoleta = _esBoleta


    End Sub

End Class
