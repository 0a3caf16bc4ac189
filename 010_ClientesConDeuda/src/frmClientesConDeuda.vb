' Declares the controls and state of a Windows Forms window for customers with debts. It holds a
' header with zoom, language, help and exit buttons, then panels whose grids list debts, reasons
' and payments, plus a panel for entering a new amount. Every control field is declared
' WithEvents, so handlers written with a Handles clause follow whichever control is assigned to
' the field.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Utilidades.Modulo_General
Imports Utilidades
Imports Ticket
Imports FacturacionElectronicaPV.ModuloFacturacionElectronica

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' _baseWidth and _baseHeight start at 0.0 until assigned, so any value divided by them must be
    ''' computed after that assignment.
    ''' </summary>
    Private _baseWidth As Double
    Private _baseHeight As Double
    ''' <summary>
    ''' Starts as Nothing, so any member access before assignment raises NullReferenceException.
    ''' </summary>
    Private _colorizer As Colorear
    ''' <summary>
    ''' Shared means one slot for the whole class rather than one per form. It holds at most one
    ''' form reference at a time and starts as Nothing.
    ''' </summary>
    Private Shared _defaultInstance As frmClientesConDeuda

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields detaches Handles-based
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents _childPanel2 As System.Windows.Forms.Panel
    Friend WithEvents frDeudas As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text is always a String, so a search value read from here is text and needs
    ''' conversion before any numeric comparison.
    ''' </summary>
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grid_Deudas As System.Windows.Forms.DataGridView
    Friend WithEvents frMotivos As System.Windows.Forms.Panel
    Friend WithEvents grid_Motivos As System.Windows.Forms.DataGridView
    Friend WithEvents lblNomCliente As System.Windows.Forms.Label
    ''' <summary>
    ''' Column fields are declared separately from their grids, so code can refer to a column by
    ''' field name instead of by index.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Motivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechaMotivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmpleadoMotivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frPagos As System.Windows.Forms.Panel
    ''' <summary>
    ''' A numeric amount read from this text needs conversion, and that conversion fails on empty or
    ''' non-numeric text.
    ''' </summary>
    Friend WithEvents txtPendientePago As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridPagos As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdVerTodos As System.Windows.Forms.Button
    Friend WithEvents cmdCobro As System.Windows.Forms.Button
    Friend WithEvents frModificarImporte As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptarImporte As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarImporte As System.Windows.Forms.Button
    Friend WithEvents frNuevoImporte As System.Windows.Forms.Panel
    ''' <summary>
    ''' The same conversion rule applies here: an empty box cannot be converted to a number.
    ''' </summary>
    Friend WithEvents txtImporteNuevo As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtPagado As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFecha As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblNomClienteMod As System.Windows.Forms.Label
    Friend WithEvents lblInfoModificar As System.Windows.Forms.Label
    Friend WithEvents cmdEliminarDeuda As System.Windows.Forms.Button
    Friend WithEvents cmdModificarDeuda As System.Windows.Forms.Button
    Friend WithEvents lblInfoEliminar As System.Windows.Forms.Label
    Friend WithEvents fechapago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importePagado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents empleadoPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents formaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codempleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents num_pago As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A DataGridViewImageColumn shows an image per cell. A click on one reaches code only through
    ''' the grid's cell click events, so a handler must check the column index to know which action
    ''' was picked.
    ''' </summary>
    Friend WithEvents Modificar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Reimprimir As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pagado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numPago As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This image column follows the same click rule as the Modificar, Eliminar and Reimprimir
    ''' columns.
    ''' </summary>
    Friend WithEvents Enviar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents CmdHistoritoDeudasPagadas As Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents cmdAsistenteIA As Button
    Friend WithEvents lblDll As Label

    ''' <summary>
    ''' Date is a value type, so these fields default to Date.MinValue rather than Nothing, and a
    ''' Nothing check cannot tell whether they were set.
    ''' </summary>
    Private _startDate As Date
    Private _endDate As Date

End Class
