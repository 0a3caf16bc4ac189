' Designer-generated partial half of a Windows Forms window for stock work that holds the window's
' controls as fields. These include a touch panel and buttons for choosing supplier and section,
' text boxes for code, barcode and price, accept and cancel buttons, group boxes, labels, and text
' columns for product, size, colour, stock, cost and price data. Controls are Friend WithEvents so
' Handles clauses within the assembly's class can attach to their events. The private fields carry
' form state such as last size, mode, article and employee identifiers, caption text, decimal
' places and a page index.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both size fields start at 0.0 until assigned.
    ''' </summary>
    Private _lastWidth As Double
    Private _lastHeight As Double
    Private _currentMode As Integer
    ''' <summary>
    ''' Typed as IContainer, so components added to it can be disposed together through the
    ''' container's Dispose.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes Visual Basic move any Handles-clause handlers to the new object whenever
    ''' one of these fields is reassigned, so replacing a control instance keeps its events
    ''' connected.
    ''' </summary>
    Friend WithEvents panelProveedor As PanelTactil.PanelTactil
    Friend WithEvents cmdSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdProveedor As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdBuscarCodigo As System.Windows.Forms.Button
    Friend WithEvents cmdLimpiarCodigo As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frBotones As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTraspaso As System.Windows.Forms.Label
    Friend WithEvents lbldevCi As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdComenzarInventario As System.Windows.Forms.Button
    Friend WithEvents lblEntrada As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each grid column is held as its own field, so code can reach a column by reference instead
    ''' of by name or index.
    ''' </summary>
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents costeTC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codProdCliTC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents talla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codprod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codprov As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomprov As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codsec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomsec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioTC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stockConsumoInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoExtra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codHijo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stockTC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotonAyuda1 As Global.BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents txtCodBarras As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents frConsumoInterno As System.Windows.Forms.GroupBox
    Friend WithEvents frAlmacenGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label

    ''' <summary>
    ''' Declared plain Private without WithEvents, so events of this connection object cannot be
    ''' bound through Handles clauses.
    ''' </summary>
    Private _database As Utilidades.ConexionBD
    ''' <summary>
    ''' Unlike _database, both panel objects are WithEvents, so their events can be handled through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Private _articleId As Long
    Private _captionText As String
    Private _employeeCode As Long
    Private _hasMigrationData As Boolean
    Private _migrationText As String
    Private _decimalPlaces As Integer
    ''' <summary>
    ''' Color is a structure, so this field holds Color.Empty rather than Nothing until assigned.
    ''' </summary>
    Private _buttonBorderColor As System.Drawing.Color
    ''' <summary>
    ''' Both pending string fields stay Nothing until assigned.
    ''' </summary>
    Private _pendingName As String
    Private _pendingCode As String
    Private _pageIndex As Integer
End Class
