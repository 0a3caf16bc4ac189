' Holds the state of a Windows Forms form as fields only: customer, employee and sale-date values,
' designer controls declared WithEvents, and Double amounts for cash, total and change; because
' the class is Partial, these fields are visible to all parts of the class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    Private _customerId As Long
    Private _clientFullName As String
    Private _directDeposit As Boolean
    Private _cachedCustomer As Global.App.AppGlobals.CustomerRecord
    Private _saleDate As DateTime
    Private _colorizer As Utilidades.Colorear
    Private _employee As Global.App.AppGlobals.PersonRecord

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses, and assigning a
    ''' new control moves those bindings to it.
    ''' </summary>
    Friend WithEvents chkFactura10 As CheckBox
    Friend WithEvents cmbRepDom As ComboBox
    Friend WithEvents frEnviandoTicketBai As Panel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label21 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents frTicketAviso As Panel
    Friend WithEvents Label22 As Label
    Friend WithEvents Button14 As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents cmdBonoDenda As Button

    Friend WithEvents objFPago As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' This field is not declared WithEvents, so any events of this TextBox must be wired with
    ''' AddHandler.
    ''' </summary>
    Private _amountTextBox As TextBox

    Private _paymentMethodName As String

    Private _invoiceId As Long

    Private _clientCode As String

    Private _cashAmount As Double

    Private _totalAmount As Double

    Private _changeAmount As Double

    Private _isReceipt As Boolean

End Class
