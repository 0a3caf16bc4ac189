' Declares the state and the controls of one Windows Forms window, and holds no methods. Plain Dim
' fields keep helper objects, two OLE DB connections, client identifiers, text and two Double
' balances. A Shared field keeps one form reference for the whole type. The Friend WithEvents
' fields name the window's controls, from panels and buttons to grids and their columns. Nothing
' here assigns a value, so every field starts at its type's default: Nothing for objects and
' strings, and 0 for Long and Double.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' A class-level Dim is Private, so this field and each Dim field after it can be reached only
    ''' from frm_Principal's own code, unlike the Friend control fields below.
    ''' </summary>
    Dim _license As Utilidades.Utilidades1
    ''' <summary>
    ''' Its type is ConexionBD, not OleDbConnection, so it is a separate object from
    ''' _accessConnection and _auxConnection; assigning or opening one of them does nothing to the
    ''' others.
    ''' </summary>
    Dim _database As Utilidades.ConexionBD
    ''' <summary>
    ''' Long matches the item type of _selectedIds and the type of _codigoClienteMostrar, so an
    ''' identifier can pass between these three fields with no conversion; it reads 0 until it is
    ''' set.
    ''' </summary>
    Dim _clientId As Long
    ''' <summary>
    ''' Until it is assigned it is Nothing, so calling Trim or reading Length on it throws, while
    ''' VB's = comparison against an empty string treats Nothing as equal.
    ''' </summary>
    Dim _filterText As String
    ''' <summary>
    ''' This is declared WithEvents, so any Handles clauses on it follow the field. Assigning a new
    ''' panel unhooks those handlers from the old object and hooks them to the new one; setting it
    ''' to Nothing silences them.
    ''' </summary>
    Friend WithEvents _employeePanel As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Declared without New, so the list starts as Nothing. It must be created before Add, Contains
    ''' or Count is used on it, or a NullReferenceException follows.
    ''' </summary>
    Dim _selectedIds As System.Collections.Generic.List(Of Long)
    ''' <summary>
    ''' Declaring a connection creates nothing. Both connection fields stay Nothing until an
    ''' OleDbConnection is assigned, and each one must be opened before any command runs on it.
    ''' </summary>
    Dim _accessConnection As OleDbConnection
    ''' <summary>
    ''' This is a second OleDbConnection object with its own state, so opening, closing or disposing
    ''' _accessConnection leaves this one as it was, and each must be closed on its own.
    ''' </summary>
    Dim _auxConnection As OleDbConnection
    ''' <summary>
    ''' Starts as Nothing, like the other helper fields, so any member call on it before an object
    ''' is assigned throws a NullReferenceException.
    ''' </summary>
    Dim _resizer As Utilidades.Redimensionar
    Dim _colorizer As Utilidades.Colorear
    Dim _discoName As String
    Dim _licenseOwner As String
    ''' <summary>
    ''' Double is binary floating point, so adding amounts such as 0.1 and 0.2 gives
    ''' 0.30000000000000004 rather than 0.3; testing a balance with = or showing it without rounding
    ''' can expose that difference.
    ''' </summary>
    Dim _currentBalance As Double
    ''' <summary>
    ''' Declared apart from _currentBalance; both start at 0, and no declaration links them, so
    ''' updating one leaves the other unchanged.
    ''' </summary>
    Dim _depositBalance As Double
    Dim _alertText As String
    ''' <summary>
    ''' Strings are immutable, so once a control's text is copied here the field keeps that exact
    ''' value even if the control's Text changes later.
    ''' </summary>
    Dim _originalText As String
    ''' <summary>
    ''' A single String, not an array, so any split into separate arguments falls to the code that
    ''' reads it.
    ''' </summary>
    Dim _launchArgs As String
    Dim _languages As Utilidades.Idiomas
    ''' <summary>
    ''' A Long kept apart from _clientId; the two hold values independently, and both read 0 until
    ''' set.
    ''' </summary>
    Dim _codigoClienteMostrar As Long
    ''' <summary>
    ''' Shared fields are one slot for the whole type, not one per form. Every frm_Principal object
    ''' reads and writes this same reference, and opening a second form does not give it a separate
    ''' copy.
    ''' </summary>
    Private Shared _instance As frm_Principal
#End Region

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are Friend, so any type in the same assembly can reach them. They are WithEvents,
    ''' so Handles clauses bind to whatever object each field holds at the time.
    ''' </summary>
    Friend WithEvents _headerPanel As System.Windows.Forms.Panel
    Friend WithEvents _flagPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _titleLabel As System.Windows.Forms.Label
    Friend WithEvents _childPanel As System.Windows.Forms.Panel
    Friend WithEvents _separatorPanel As System.Windows.Forms.Panel
    Friend WithEvents _codeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _codeLabel As System.Windows.Forms.Label
    Friend WithEvents _buttonsPanel As System.Windows.Forms.Panel
    Friend WithEvents _titleImageButton As System.Windows.Forms.Button
    Friend WithEvents _zoomInfoLabel1 As System.Windows.Forms.Label
    Friend WithEvents _zoomInfoLabel4 As System.Windows.Forms.Label
    Friend WithEvents _zoomInfoLabel3 As System.Windows.Forms.Label
    Friend WithEvents _zoomInfoLabel2 As System.Windows.Forms.Label
    Friend WithEvents _flagInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _helpButton2 As System.Windows.Forms.Button
    Friend WithEvents _exitButton As System.Windows.Forms.Button
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers may touch
    ''' controls directly, but a slow handler freezes the window and delays the next tick; it does
    ''' not tick until Enabled is True or Start is called.
    ''' </summary>
    Friend WithEvents _languageTimer As System.Windows.Forms.Timer
    Friend WithEvents _frame4Panel As System.Windows.Forms.Panel
    Friend WithEvents _languageListBox As System.Windows.Forms.ListBox
    Friend WithEvents _zoom4Button As System.Windows.Forms.Button
    Friend WithEvents _zoom3Button As System.Windows.Forms.Button
    Friend WithEvents _zoom2Button As System.Windows.Forms.Button
    Friend WithEvents _zoom1Button As System.Windows.Forms.Button
    Friend WithEvents _photoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents _labelsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _infoLabel23 As System.Windows.Forms.Label
    Friend WithEvents _registrationDatePicker As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' From here the control names mix prefixed forms such as cbSexo and txtNIF with underscore
    ''' forms; Handles clauses and any code that uses these controls must spell each field exactly
    ''' as declared.
    ''' </summary>
    Friend WithEvents cbSexo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The identifier contains ñ, which VB allows, so every reference to this field must use that
    ''' same character.
    ''' </summary>
    Friend WithEvents dpCumpleaños As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNIF As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents _lastVisitTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTarjeta As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtAtendidoPor As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRecomendadoPor As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTlfFijo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCP As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPoblacion As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDireccion As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents _emailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents _mobilePhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents _detailPanel As System.Windows.Forms.Panel
    Friend WithEvents _surnamesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _nameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents _medicalHistoryButton As System.Windows.Forms.Button
    Friend WithEvents _technicalSheetButton As System.Windows.Forms.Button
    Friend WithEvents cmdHistorico As System.Windows.Forms.Button
    Friend WithEvents _smsButton As System.Windows.Forms.Button
    Friend WithEvents _depositButton As System.Windows.Forms.Button
    Friend WithEvents _infoLabel24 As System.Windows.Forms.Label
    ''' <summary>
    ''' _clientsGrid, _observationsGrid and _summaryGrid are three separate DataGridView objects;
    ''' each keeps its own selection, current row and sort, so moving in one does not move the
    ''' others.
    ''' </summary>
    Friend WithEvents _clientsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _lastButton As System.Windows.Forms.Button
    Friend WithEvents _nextButton As System.Windows.Forms.Button
    Friend WithEvents _previousButton As System.Windows.Forms.Button
    Friend WithEvents _firstButton As System.Windows.Forms.Button
    Friend WithEvents _accountConfigButton As System.Windows.Forms.Button
    Friend WithEvents _deleteButton As System.Windows.Forms.Button
    Friend WithEvents _searchButton As System.Windows.Forms.Button
    Friend WithEvents _newButton As System.Windows.Forms.Button
    Friend WithEvents _recoverButton As System.Windows.Forms.Button
    Friend WithEvents _observationsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _buttonFramePanel As System.Windows.Forms.Panel
    Friend WithEvents _deleteMessageLabel As System.Windows.Forms.Label
    Friend WithEvents _cancelButton As System.Windows.Forms.Button
    Friend WithEvents _acceptButton As System.Windows.Forms.Button
    Friend WithEvents _newObservationButton As System.Windows.Forms.Button
    Friend WithEvents _editObservationButton As System.Windows.Forms.Button
    ''' <summary>
    ''' What Text returns depends on the control's TextMaskFormat, which decides whether prompt and
    ''' literal characters are included, so parsing Text as a number must match that setting.
    ''' </summary>
    Friend WithEvents _discountMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents _observationsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _editObsBoxPanel As System.Windows.Forms.Panel
    Friend WithEvents _editObsPanel As System.Windows.Forms.Panel
    Friend WithEvents _cancelEditButton As System.Windows.Forms.Button
    Friend WithEvents _acceptEditButton As System.Windows.Forms.Button
    Friend WithEvents _infoLabel5 As System.Windows.Forms.Label
    Friend WithEvents _notesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _infoLabel3 As System.Windows.Forms.Label
    Friend WithEvents _depositFramePanel As System.Windows.Forms.Panel
    Friend WithEvents _acceptDepositButton As System.Windows.Forms.Button
    Friend WithEvents _deactivateLabel As System.Windows.Forms.Label
    Friend WithEvents _availableDepositLabel As System.Windows.Forms.Label
    Friend WithEvents _clientLabel As System.Windows.Forms.Label
    Friend WithEvents _introLabel As System.Windows.Forms.Label
    Friend WithEvents _cancelDepositButton As System.Windows.Forms.Button
    ''' <summary>
    ''' A DataGridViewColumn can belong to only one DataGridView at a time, so adding one of these
    ''' column objects to a second grid throws unless it is first removed from the grid that holds
    ''' it.
    ''' </summary>
    Friend WithEvents _clientCodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _nameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _surnamesColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _petButton As System.Windows.Forms.Button
    Friend WithEvents _whatsAppImage As System.Windows.Forms.PictureBox
    Friend WithEvents _floorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _infoLabel7 As System.Windows.Forms.Label
    Friend WithEvents _doorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _infoLabel1 As System.Windows.Forms.Label
    Friend WithEvents _numberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _infoLabel25 As System.Windows.Forms.Label
    Friend WithEvents _appointmentsPanel As System.Windows.Forms.Panel
    Friend WithEvents _summaryGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _infoLabel27 As System.Windows.Forms.Label
    Friend WithEvents _whatsAppButton As System.Windows.Forms.Button
    Friend WithEvents _emailButton As System.Windows.Forms.Button
    Friend WithEvents _pendingAppointmentsButton As System.Windows.Forms.Button
    Friend WithEvents _bonusButton As System.Windows.Forms.Button
    ''' <summary>
    ''' DateTimePicker.Value carries a time of day as well as the date, so comparisons against it
    ''' and _toDatePicker count that time part unless the Date property is used.
    ''' </summary>
    Friend WithEvents _fromDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _closeAppointmentsButton As System.Windows.Forms.Button
    Friend WithEvents _infoLabel28 As System.Windows.Forms.Label
    Friend WithEvents _infoLabel26 As System.Windows.Forms.Label
    Friend WithEvents _toDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _smsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _whatsAppCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _helpButton As BotonAyuda.BotonAyuda
    ''' <summary>
    ''' These field types are written without the System.Windows.Forms prefix. This file imports
    ''' only System.Data.OleDb, so the short names depend on a project-level import of
    ''' System.Windows.Forms; removing that import breaks these declarations but not the fully
    ''' qualified ones above.
    ''' </summary>
    Friend WithEvents _dateColumn As DataGridViewTextBoxColumn
    Friend WithEvents _timeColumn As DataGridViewTextBoxColumn
    Friend WithEvents _employeeColumn As DataGridViewTextBoxColumn
    Friend WithEvents _serviceColumn As DataGridViewTextBoxColumn
    Friend WithEvents _durationColumn As DataGridViewTextBoxColumn
    Friend WithEvents _appointmentNumberColumn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A user's click on a check box cell is not committed to the cell's Value until the edit is
    ''' committed, usually when the current cell changes, so reading Value right after the click can
    ''' return the old state.
    ''' </summary>
    Friend WithEvents _sendSmsColumn As DataGridViewCheckBoxColumn
    Friend WithEvents _cashDepositStatusLabel As Label
    Friend WithEvents _cashDepositBalanceLabel As Label
    Friend WithEvents _dllLabel As Label
    ''' <summary>
    ''' With AutoCheck on, which is the default, radio buttons in the same container uncheck each
    ''' other, so if these two share a parent, at most one of them reads Checked as True.
    ''' </summary>
    Friend WithEvents _foreignRadioButton As RadioButton
    Friend WithEvents _nationalRadioButton As RadioButton

End Class
