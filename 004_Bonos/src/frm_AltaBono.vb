' Declares the state held by a bond-entry window: its on-screen controls (grids, touch panels,
' buttons, labels and grid columns) and a few private values for colours, size, the database link,
' selection and paging. The designer attribute lets the Windows Forms designer treat the class as
' designer-managed. Controls are Friend WithEvents fields, so any handler declared with a Handles
' clause follows the field to whatever object is assigned to it. The type holds no methods.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form

#Region " DECLARACIONES "

    Private _buttonColors As Utilidades.Colorear  'Para el control de los colores de los registros
    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string, so code that reads it before
    ''' assigning it must allow for Nothing.
    ''' </summary>
    Private _bonoType As String
    ''' <summary>
    ''' Held as Double, so any ratio computed against this width keeps its fraction. Like the height
    ''' below, it is 0 until assigned.
    ''' </summary>
    Private _baseWidth As Double
    Private _baseHeight As Double

    ''' <summary>
    ''' Shared, so there is one reference for the whole type rather than one per open form. While it
    ''' is set, the form it points to stays reachable even after that form is closed.
    ''' </summary>
    Private Shared _currentForm As frm_AltaBono
    ''' <summary>
    ''' Starts as Nothing, and the form's code must assign a container before anything is added to
    ''' it.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' Handles-clause handlers for this timer are attached when the field is assigned, not when the
    ''' timer is started.
    ''' </summary>
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    ''' <summary>
    ''' Each Friend WithEvents control field can be reached from code elsewhere in the same
    ''' assembly, and replacing one re-wires its Handles-clause handlers to the new control.
    ''' </summary>
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents ChildFrame As System.Windows.Forms.Panel
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frServicios As System.Windows.Forms.Panel
    Friend WithEvents frTactil As System.Windows.Forms.Panel
    ''' <summary>
    ''' This field and panelSecciones share the PanelTactil type but are separate instances, so each
    ''' raises its own events.
    ''' </summary>
    Friend WithEvents panelServicios As PanelTactil.PanelTactil
    Friend WithEvents cmdBuscarServicios As System.Windows.Forms.Button
    Friend WithEvents frLista As System.Windows.Forms.Panel
    Friend WithEvents gridServicios As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdBuscarClientes As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnTactil As System.Windows.Forms.Button
    Friend WithEvents btnLista As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents gridConsumos As System.Windows.Forms.DataGridView
    Friend WithEvents cmdBonosActivos As System.Windows.Forms.Button
    Friend WithEvents cmdHistorico As System.Windows.Forms.Button
    Friend WithEvents cmdCaducados As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBuscaCliente As System.Windows.Forms.TextBox
    Friend WithEvents gridBonos As System.Windows.Forms.DataGridView
    Friend WithEvents panelSecciones As PanelTactil.PanelTactil
    Friend WithEvents lblNomSeccion As System.Windows.Forms.Label
    ''' <summary>
    ''' The column fields are WithEvents too, so column-level events can be handled with Handles
    ''' clauses just like the controls.
    ''' </summary>
    Friend WithEvents codigocliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreserv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioserv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha_Desde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha_Hasta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombrecliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreservicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreempleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sesiones As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codservicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codfpago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sesionesutilizadas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fpago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdModificarBono As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucion As System.Windows.Forms.Button
    Friend WithEvents cmdProgramarCitas As System.Windows.Forms.Button
    Friend WithEvents cmdAyudaHtml As System.Windows.Forms.Button
    Friend WithEvents empleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechaconsumo As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image column shows a picture in each cell rather than text, unlike the text-box columns
    ''' declared above.
    ''' </summary>
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents cmdHojaSeguimiento As System.Windows.Forms.Button
    Friend WithEvents lblTBEnviado As System.Windows.Forms.Label
    ''' <summary>
    ''' Color is a structure, so the field holds Color.Empty rather than Nothing until it is
    ''' assigned.
    ''' </summary>
    Private _buttonBorderColor As System.Drawing.Color
    Private _database As Utilidades.ConexionBD
    ''' <summary>
    ''' Defaults to 0, which is also the first position in any zero-based list. Code that uses it
    ''' cannot tell "nothing selected" from "first item selected" unless it assigns a different
    ''' starting value.
    ''' </summary>
    Private _selectedIndex As Integer

    ''' <summary>
    ''' Because these are WithEvents, assigning a new ObjetoPanel moves any Handles-clause handlers
    ''' onto it and detaches them from the previous one. Assigning Nothing detaches them all.
    ''' </summary>
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Holds its own reference, independent of objpanel_Secc, so assigning one of the two does not
    ''' change the other.
    ''' </summary>
    Friend WithEvents objpanel_Serv As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Both start at 0 until they are assigned.
    ''' </summary>
    Private _pageIndex As Integer

End Class
