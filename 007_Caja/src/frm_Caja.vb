' Declares the fields of a Windows Forms window: its child controls, grid columns, timers,
' touch-panel objects and a few helper and state values. There are no methods here, only fields,
' so nothing here runs or sets values. Every control field is Friend WithEvents, so any method
' written with Handles on one of them is attached when the field is assigned and detached when it
' is replaced or set to Nothing. All fields are instance members, so each open copy of the form
' has its own controls, timers and counters. Imports System.Math lets Math members such as Round
' or Abs be called without the Math prefix.
Imports System.Net.Mail
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Utilidades
Imports PanelTactil
Imports System.Threading


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Global prefix makes the lookup start at the root namespace. A type or namespace named
    ''' App inside Caja therefore cannot hide this one.
    ''' </summary>
    Dim _categoryRow As Global.App.AppGlobals.ItemRecord
    ''' <summary>
    ''' Dim with no access word inside a class makes the field Private. It is Nothing until
    ''' assigned, so a member call through it before then raises NullReferenceException.
    ''' </summary>
    Dim _utilities As Utilidades1
    ''' <summary>
    ''' Because these are WithEvents, every method declared with Handles on one of them is attached
    ''' to whatever object the field currently holds. Assigning a new object detaches those handlers
    ''' from the old object and attaches them to the new one. Assigning Nothing detaches them
    ''' entirely.
    ''' </summary>
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Each ObjetoPanel field is a separate reference. Reassigning one moves only its own Handles
    ''' methods and leaves the other two panels' handlers where they are.
    ''' </summary>
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Friend lets any code in the same assembly read or replace this field, not only the form
    ''' itself.
    ''' </summary>
    Friend WithEvents objpanel_Item As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' _clockStart stays DateTime.MinValue and _clockOffset stays 0 until something assigns them.
    ''' Anything that reads them earlier works from those defaults.
    ''' </summary>
    Dim _clockStart As DateTime
    ''' <summary>
    ''' Both sizes are Double and start at 0 for every new form instance.
    ''' </summary>
    Dim _formWidth As Double
    ''' <summary>
    ''' Because both sizes are Double and start at 0, a ratio taken before they are set does not
    ''' throw. For example, 800 / _formHeight gives Infinity, and _formWidth / _formHeight gives
    ''' NaN, and either value passes silently into later arithmetic.
    ''' </summary>
    Dim _formHeight As Double
    ''' <summary>
    ''' Unlike the Friend WithEvents fields, this Private field cannot be reached from other
    ''' classes, and its events cannot be bound with Handles.
    ''' </summary>
    Dim _colorizer As Colorear

    ''' <summary>
    ''' Components added to this container are disposed when the container is disposed. The field is
    ''' Nothing until something creates the container.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This and the other System.Windows.Forms.Timer fields raise Tick on the UI thread. Their
    ''' handlers can update controls directly without Invoke. A slow handler freezes the whole
    ''' screen until it returns. Ticks do not overlap, because the next one waits for the message
    ''' loop.
    ''' </summary>
    Friend WithEvents tmrHora As System.Windows.Forms.Timer
    ''' <summary>
    ''' Controls placed in a Panel's Controls collection move and hide with it and are disposed when
    ''' the panel is disposed.
    ''' </summary>
    Friend WithEvents ChildPanel As System.Windows.Forms.Panel
    Friend WithEvents txtnomCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' SelectedIndex is -1 when no language entry is selected, and SelectedItem is then Nothing.
    ''' Any read of the selection must allow for that case.
    ''' </summary>
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    ''' <summary>
    ''' The four fr_Zoom buttons are independent controls. Each needs its own Handles clause, or one
    ''' method that lists all four.
    ''' </summary>
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    ''' <summary>
    ''' When AllowUserToAddRows is True, Rows.Count includes the empty new row at the bottom. A loop
    ''' over all rows then meets one extra row whose cell values are Nothing.
    ''' </summary>
    Friend WithEvents grid_Detalles As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmd_CambioEmpleado As System.Windows.Forms.Button
    Friend WithEvents cmd_VentasActivas As System.Windows.Forms.Button
    Friend WithEvents cmdNuevaVenta As System.Windows.Forms.Button
    ''' <summary>
    ''' Value carries a time of day as well as the date. Comparing sale dates by day needs
    ''' Value.Date on both sides.
    ''' </summary>
    Friend WithEvents dtpFechaVenta As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents lblUltimaFactura As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents fr_ItemsTactil As System.Windows.Forms.Panel
    Friend WithEvents cmdFamilias As System.Windows.Forms.Button
    Friend WithEvents cmdPack As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents lbl_Vista As System.Windows.Forms.Button
    ''' <summary>
    ''' Text is always a String. Double.Parse or CDbl reads it with the current culture, so under a
    ''' culture whose decimal separator is a comma "12,50" becomes 12.5, while "12.50" gives a
    ''' different result or fails.
    ''' </summary>
    Friend WithEvents CajaText_Pago As System.Windows.Forms.TextBox
    Friend WithEvents cmdNuevoCliente As System.Windows.Forms.Button
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents imgEmp As System.Windows.Forms.PictureBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents gridInfoTactil As System.Windows.Forms.DataGridView
    Friend WithEvents frBusquedas As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextChanged on the search boxes fires on every keystroke and on every programmatic
    ''' assignment to Text. Clearing a box therefore also raises it.
    ''' </summary>
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents ct_buscar_c As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Empleado As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Forms Timer does nothing until Enabled is True or Start is called. Interval is in
    ''' milliseconds and defaults to 100.
    ''' </summary>
    Friend WithEvents tmrEmpleado As System.Windows.Forms.Timer
    Friend WithEvents fr_ImagenEmp As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblInfoSeccion As System.Windows.Forms.Label
    ''' <summary>
    ''' The type is written with its namespace because the namespace and the control class share the
    ''' name PanelTactil.
    ''' </summary>
    Friend WithEvents PanelItems As PanelTactil.PanelTactil
    Friend WithEvents lblDescItem As System.Windows.Forms.Label
    Friend WithEvents fr_ItemsClasica As System.Windows.Forms.Panel
    Friend WithEvents gridItems As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents frGridTactil As System.Windows.Forms.Panel
    Friend WithEvents cmdGenPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdDescuentoXPorcentaje As System.Windows.Forms.Button
    Friend WithEvents cmdDescuentoXImporte As System.Windows.Forms.Button
    Friend WithEvents frCliente As System.Windows.Forms.Panel
    Friend WithEvents frObservaciones As System.Windows.Forms.Panel
    Friend WithEvents cmdNuevaObservacion As System.Windows.Forms.Button
    Friend WithEvents cmdModificarObservacion As System.Windows.Forms.Button
    ''' <summary>
    ''' Despite the lb prefix, this is a DataGridView. Its entries are reached through Rows and
    ''' CurrentRow, not through a ListBox Items collection.
    ''' </summary>
    Friend WithEvents lb_Observaciones As System.Windows.Forms.DataGridView
    Friend WithEvents cmdTerminarVentaCliente As System.Windows.Forms.Button
    Friend WithEvents cmdHistorialClinico As System.Windows.Forms.Button
    Friend WithEvents cmd_Consumo As System.Windows.Forms.Button
    Friend WithEvents cmd_Observaciones As System.Windows.Forms.Button
    Friend WithEvents frModObsCaja As System.Windows.Forms.Panel
    Friend WithEvents frModObs As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarMod As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarMod As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtobs As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents gridConsumo As System.Windows.Forms.DataGridView
    Friend WithEvents cmdTerminarVenta As System.Windows.Forms.Button
    Friend WithEvents frTop As System.Windows.Forms.Panel
    Friend WithEvents lblTopInfoServ As System.Windows.Forms.Label
    ''' <summary>
    ''' Assigning a Value earlier than MinDate or later than MaxDate throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpdesdeTop As System.Windows.Forms.DateTimePicker
    Friend WithEvents gridTops As System.Windows.Forms.DataGridView
    Friend WithEvents cmdActualizarTop As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Cell values in text-box columns are typed Object. Arithmetic needs a conversion first: in
    ''' Visual Basic CDbl(Nothing) yields 0, but CDbl(DBNull.Value) throws InvalidCastException.
    ''' </summary>
    Friend WithEvents nombre_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio_unit_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomempleado_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents unidades_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Num_Factura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuento_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents recargo_item As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' In a DataGridViewCheckBoxColumn a cell's Value can be Nothing on a row that has just been
    ''' added and not yet set. Reads must allow for Nothing before treating the value as Boolean.
    ''' With ThreeState enabled the value is a CheckState instead of a Boolean.
    ''' </summary>
    Friend WithEvents borrar_item As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ProductoDeMenu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Menu_item As System.Windows.Forms.DataGridViewCheckBoxColumn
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
    Friend WithEvents Coste_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MargenComercial_Item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreserv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioserv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codclienteItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents imagen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuesto_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MargenComercial As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Setting Visible to False on this panel hides every control inside it, whatever their own
    ''' Visible values are.
    ''' </summary>
    Friend WithEvents frPromoAzure As System.Windows.Forms.Panel
    Friend WithEvents cmdComprarPromo As System.Windows.Forms.Button
    Friend WithEvents lblHoras As System.Windows.Forms.Label
    Friend WithEvents lblDescPromoAzure As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblCodPromo As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the other Forms timers, Tick runs on the UI thread. It keeps firing at each Interval
    ''' until Stop is called or Enabled is set to False.
    ''' </summary>
    Friend WithEvents tmr_Promo_1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' A DataGridViewColumn object can belong to only one grid. Adding the same column object to a
    ''' second grid's Columns throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents numFac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumAbono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechaConsumo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents unidades As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents itemconsumo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents empleadoconsumo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioconsumo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents caracteristicaventa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo_venta As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Because the field is declared WithEvents, the events of this component can be handled with
    ''' Handles, just like the form's controls.
    ''' </summary>
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    ''' <summary>
    ''' Button and PictureBox are written without a namespace, unlike the fields above. A type named
    ''' Button or PictureBox in an imported namespace such as PanelTactil or Utilidades would make
    ''' the name ambiguous.
    ''' </summary>
    Friend WithEvents cmdAsistenteIA As Button
    ''' <summary>
    ''' Assigning a new Image to this PictureBox does not dispose the previous one. When images are
    ''' replaced repeatedly, the old image must be disposed explicitly to free its resources.
    ''' </summary>
    Friend WithEvents picInfoTB As PictureBox

End Class
