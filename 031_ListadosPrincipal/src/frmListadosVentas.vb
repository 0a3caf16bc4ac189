' Declares the state of a Windows Forms window: its controls, two database connection objects,
' holders for five report forms from the imported listing libraries, and a few flags and values.
' Only fields are declared here. The Partial keyword lets other declarations of frmListadosVentas
' add members, and each Friend WithEvents field can be named in a Handles clause in any part of
' the class. No field is given an initial value, so each one holds its type's default until it is
' assigned.
Imports System.Resources
Imports System.Threading
Imports Utilidades.Propiedades
Imports Utilidades
Imports Utilidades.Cadenas
Imports Ticket
Imports Agenda
Imports Listados_Caja_Ventas
Imports Listados_Estadisticas_Stock_Agenda_Bonos
Imports FacturacionElectronicaPV

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmListadosVentas
    Inherits System.Windows.Forms.Form

#Region "Constantes, estructuras y otras declaraciones"
    ''' <summary>
    ''' At class level a Dim field is Private. These two Doubles start at 0.0 until they are
    ''' assigned.
    ''' </summary>
    Dim _scaleWidth As Double
    Dim _scaleHeight As Double
    ''' <summary>
    ''' A Shared field has one slot for the whole type rather than one per instance. It is Nothing
    ''' until set, and a form stored here stays reachable for as long as the reference is kept.
    ''' </summary>
    Private Shared _defaultInstance As frmListadosVentas
    ''' <summary>
    ''' Only declared, not created, so it stays Nothing until assigned.
    ''' </summary>
    Dim _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so a handler for it can touch
    ''' these controls directly.
    ''' </summary>
    Friend WithEvents _languageTimer As System.Windows.Forms.Timer
    Friend WithEvents _childFrame As System.Windows.Forms.Panel
    Friend WithEvents _separatorPanelH1 As System.Windows.Forms.Panel
    Friend WithEvents _zoom2InfoLabel As System.Windows.Forms.Label
    Friend WithEvents _flagInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _zoom1InfoLabel As System.Windows.Forms.Label
    Friend WithEvents _zoom4InfoLabel As System.Windows.Forms.Label
    Friend WithEvents _headerPanel As System.Windows.Forms.Panel
    Friend WithEvents _framePanel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' WithEvents lets a handler for this ListBox's events be attached through a Handles clause.
    ''' </summary>
    Friend WithEvents _languageListBox As System.Windows.Forms.ListBox
    'objetos generales del formulario de zoom
    Friend WithEvents _zoom4Button As System.Windows.Forms.Button
    Friend WithEvents _zoom3Button As System.Windows.Forms.Button
    Friend WithEvents _zoom2Button As System.Windows.Forms.Button
    Friend WithEvents _zoom1Button As System.Windows.Forms.Button
    Friend WithEvents _titleImageButton As System.Windows.Forms.Button
    Friend WithEvents _buttonsPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' The namespace and the class are both named BotonAyuda, so the type is written in its
    ''' qualified form.
    ''' </summary>
    Friend WithEvents _helpButton As BotonAyuda.BotonAyuda
    Friend WithEvents _noDataInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _helpCommandButton As System.Windows.Forms.Button
    Friend WithEvents _exitButton As System.Windows.Forms.Button
    Friend WithEvents _flagPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _titleLabel As System.Windows.Forms.Label
    Friend WithEvents _zoom3InfoLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Each report has its own Button field. Most of these have a partner among the LabelButton
    ''' fields below, with a similar name stem.
    ''' </summary>
    Friend WithEvents _consumeVouchersButton As System.Windows.Forms.Button
    Friend WithEvents _salesByBrandButton As System.Windows.Forms.Button
    Friend WithEvents _paymentMethodByDayButton As System.Windows.Forms.Button
    Friend WithEvents _stockByDayButton As System.Windows.Forms.Button
    Friend WithEvents _customersWithDepositButton As System.Windows.Forms.Button
    Friend WithEvents _salesOneServiceButton As System.Windows.Forms.Button
    Friend WithEvents _salesOneProductButton As System.Windows.Forms.Button
    Friend WithEvents _salesByProductButton As System.Windows.Forms.Button
    Friend WithEvents _salesByPackServiceButton As System.Windows.Forms.Button
    Friend WithEvents _accountingSummaryButton As System.Windows.Forms.Button
    Friend WithEvents _salesByPublisherButton As System.Windows.Forms.Button
    Friend WithEvents _salesByTaxButton As System.Windows.Forms.Button
    Friend WithEvents _deletedSalesButton As System.Windows.Forms.Button
    Friend WithEvents _salesBySeasonButton As System.Windows.Forms.Button
    Friend WithEvents _modifiedInvoicesButton As System.Windows.Forms.Button
    Friend WithEvents _deliveryNotesButton As System.Windows.Forms.Button
    Friend WithEvents _pendingPaymentsButton As System.Windows.Forms.Button
    Friend WithEvents _historyByEmployeeButton As System.Windows.Forms.Button
    Friend WithEvents _historyByCustomerButton As System.Windows.Forms.Button
    Friend WithEvents _salesBySectionButton As System.Windows.Forms.Button
    Friend WithEvents _salesByPaymentMethodButton As System.Windows.Forms.Button
    Friend WithEvents _salesByServiceButton As System.Windows.Forms.Button
    Friend WithEvents _sectionLabel3 As System.Windows.Forms.Label
    Friend WithEvents _cashTotalsByDayButton As System.Windows.Forms.Button
    Friend WithEvents _soldProductsButton As System.Windows.Forms.Button
    Friend WithEvents _salesByHourButton As System.Windows.Forms.Button
    Friend WithEvents _accountingSummaryRdButton As System.Windows.Forms.Button
    Friend WithEvents _dominicanReportButton As System.Windows.Forms.Button
    Friend WithEvents _giftCardsButton As System.Windows.Forms.Button
    Friend WithEvents _creditNotesButton As System.Windows.Forms.Button
    Friend WithEvents _discountVouchersButton As System.Windows.Forms.Button
    Friend WithEvents _closingReprintButton As System.Windows.Forms.Button
    Friend WithEvents _dailySummaryButton As System.Windows.Forms.Button
    Friend WithEvents _reprintButton As System.Windows.Forms.Button
    Friend WithEvents _dailyCashTicketButton As System.Windows.Forms.Button
    Friend WithEvents _cashByEmployeeButton As System.Windows.Forms.Button
    Friend WithEvents _dailyCashButton As System.Windows.Forms.Button
    Friend WithEvents _sectionLabel2 As System.Windows.Forms.Label
    ''' <summary>
    ''' These LabelButton fields are also plain Button controls. Their stems only roughly match the
    ''' fields above: for example, _salesByPaymentMethodButton pairs by name with
    ''' _salesByPaymentLabelButton, and _cashTotalsByDayButton with _cashTotalsLabelButton.
    ''' </summary>
    Friend WithEvents _cashByEmployeeLabelButton As System.Windows.Forms.Button
    Friend WithEvents _dailySummaryLabelButton As System.Windows.Forms.Button
    Friend WithEvents _dailyCashLabelButton As System.Windows.Forms.Button
    Friend WithEvents _modifiedInvoicesLabelButton As System.Windows.Forms.Button
    Friend WithEvents _deletedSalesLabelButton As System.Windows.Forms.Button
    Friend WithEvents _historyByEmployeeLabelButton As System.Windows.Forms.Button
    Friend WithEvents _historyByCustomerLabelButton As System.Windows.Forms.Button
    Friend WithEvents _consumeVouchersLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesOneProductLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByProductLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesBySectionLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByPaymentLabelButton As System.Windows.Forms.Button
    Friend WithEvents _closingReprintLabelButton As System.Windows.Forms.Button
    Friend WithEvents _giftCardsLabelButton As System.Windows.Forms.Button
    Friend WithEvents _discountVouchersLabelButton As System.Windows.Forms.Button
    Friend WithEvents _creditNotesLabelButton As System.Windows.Forms.Button
    Friend WithEvents _reprintLabelButton As System.Windows.Forms.Button
    Friend WithEvents _dailyCashTicketLabelButton As System.Windows.Forms.Button
    Friend WithEvents _customersWithDepositLabelButton As System.Windows.Forms.Button
    Friend WithEvents _accountingSummaryLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByTaxLabelButton As System.Windows.Forms.Button
    Friend WithEvents _pendingPaymentsLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByBrandLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesOneServiceLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByPackLabelButton As System.Windows.Forms.Button
    Friend WithEvents _deliveryNotesLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByServiceLabelButton As System.Windows.Forms.Button
    Friend WithEvents _paymentByDayLabelButton As System.Windows.Forms.Button
    Friend WithEvents _cashTotalsLabelButton As System.Windows.Forms.Button
    Friend WithEvents _soldProductsLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByHourLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByPublisherLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesBySeasonLabelButton As System.Windows.Forms.Button
    Friend WithEvents _accountingSummaryRdLabelButton As System.Windows.Forms.Button
    Friend WithEvents _dominicanReportLabelButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Two GroupBox containers are declared next to each other as separate fields.
    ''' </summary>
    Friend WithEvents _primaryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _secondaryGroupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The audit and repairs pairs are declared after the group boxes, apart from the other report
    ''' buttons, but they follow the same Button plus LabelButton pattern.
    ''' </summary>
    Friend WithEvents _auditLabelButton As System.Windows.Forms.Button
    Friend WithEvents _auditButton As System.Windows.Forms.Button
    Friend WithEvents _salesByRepairsLabelButton As System.Windows.Forms.Button
    Friend WithEvents _salesByRepairsButton As System.Windows.Forms.Button

    '---------------------------------------------------------------------------
    ' Conexión de base de datos
    '---------------------------------------------------------------------------
    Dim _databaseConnection As ConexionBD
    ''' <summary>
    ''' Its type is Utilidades1, which comes from the imported Utilidades namespace. It is Nothing
    ''' until assigned.
    ''' </summary>
    Dim _utilities As Utilidades1
    ''' <summary>
    ''' A second ConexionBD field, separate from _databaseConnection. The two can refer to different
    ''' connection objects at the same time, and each is Nothing until set.
    ''' </summary>
    Dim _secondaryConnection As ConexionBD
    ''' <summary>
    ''' A Boolean field starts False. It stays False until some code sets it.
    ''' </summary>
    Dim _isInitialized As Boolean
    ''' <summary>
    ''' These five fields hold report forms whose types come from the Listados_Caja_Ventas and
    ''' Listados_Estadisticas_Stock_Agenda_Bonos namespaces. Each is Nothing until an instance is
    ''' assigned, so it must be checked before use.
    ''' </summary>
    Dim _cashReportsForm As Listados_Caja
    Dim _salesReportsForm As Listados_Ventas
    Dim _statisticsReportsForm As Listados_Estadisticas
    Dim _stockReportsForm As Listados_Stock
    Dim _agendaVouchersReportsForm As Listados_Agenda_Bonos
    ''' <summary>
    ''' Starts False. It is a plain field with no locking, so reads and writes are only consistent
    ''' when made from the same thread.
    ''' </summary>
    Dim _isBusy As Boolean
    ''' <summary>
    ''' Starts at 0. That is also the first position of a zero-based collection such as
    ''' ListBox.Items, so the starting value alone does not show whether an index has been chosen.
    ''' </summary>
    Dim _currentIndex As Integer
    ''' <summary>
    ''' A String field starts as Nothing rather than an empty string. String.IsNullOrEmpty treats
    ''' both the same way, but calling an instance method on Nothing throws NullReferenceException.
    ''' </summary>
    Dim _statusText As String
#End Region

#Region "Inicialización y Finalización"

    ''' <summary>
    ''' Declared explicitly Private, unlike the Dim fields above. It sits in the initialization
    ''' region even though it is a field. Until assigned it holds the Date default,
    ''' DateTime.MinValue, so any code reading it should check that it has been set.
    ''' </summary>
    Private _reportDate As Date

#End Region
End Class
