' Declares the state of a Windows Forms form: a Principal reference, two OleDb connections,
' Utilidades helper objects, scalar working values for codes, prices, text and flags, and
' WithEvents controls and PanelTactil objects. The file holds only field declarations and no
' methods. Every field starts at its type's default: strings and object references are Nothing,
' Booleans False and numbers zero until code assigns them. The Imports of Utilidades and Avisos
' types let their shared members be called unqualified anywhere in this file.
Imports FacturacionElectronicaPV
Imports BotonAyuda.Ayuda
Imports Utilidades.ConexionBD
Imports Utilidades.manejoRegistros
Imports Utilidades.utilidadesProductos
Imports Utilidades.tiposGlobales
Imports Avisos.Avisar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_ProductoLibro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing until assigned, so any member access on it must come after it is set, or it throws
    ''' NullReferenceException.
    ''' </summary>
    Private MainForm As Principal

    ''' <summary>
    ''' Kept as its own connection object, so opening, closing or starting a transaction on it
    ''' leaves SecondConnection untouched, and the reverse.
    ''' </summary>
    Private Connection As OleDb.OleDbConnection
    Private SecondConnection As OleDb.OleDbConnection
    ''' <summary>
    ''' A Dim at class level declares a Private field, just like the Private fields above, so every
    ''' Dim in this class is visible only inside it.
    ''' </summary>
    Dim LanguageCode As String

    ''' <summary>
    ''' The four helper objects below start as Nothing, so each must be created before any of its
    ''' members are used.
    ''' </summary>
    Dim LanguageHelper As Utilidades.Idiomas
    Dim ResizeHelper As Utilidades.Redimensionar
    Dim ColorHelper As Utilidades.Colorear
    Dim InitialValues As Utilidades.VariablesIniciales

    ''' <summary>
    ''' Both strings start as Nothing rather than as a zero-length string, so calling an instance
    ''' member such as Length on them before assignment throws.
    ''' </summary>
    Dim PreviousCode As String
    Dim PreviousName As String

    ''' <summary>
    ''' Both are Double and start at 0 until assigned.
    ''' </summary>
    Dim BasePrice As Double
    Dim MarginValue As Double

    Dim StringBuffer1 As String
    Dim StringBuffer2 As String

    ''' <summary>
    ''' A single Shared slot for the whole class rather than one per form, so assigning it from one
    ''' instance changes what every instance of frm_ProductoLibro sees.
    ''' </summary>
    Private Shared DefaultInstance As frm_ProductoLibro

    ''' <summary>
    ''' Typed as IContainer, the standard Windows Forms holder for non-visual components that are
    ''' meant to be disposed together with the form.
    ''' </summary>
    Private Components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring a control field WithEvents lets Handles clauses bind to it, and reassigning the
    ''' field moves those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents LastButton As System.Windows.Forms.Button
    Friend WithEvents PreviousButton As System.Windows.Forms.Button
    Friend WithEvents FirstButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Shadows hides the inherited Form.HelpButton Boolean property, so inside this class
    ''' HelpButton names this Button, and the caption help setting is reachable only through
    ''' MyBase.HelpButton.
    ''' </summary>
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents FlagPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ChildPanel As System.Windows.Forms.Panel
    Friend WithEvents SeasonComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SeasonLabel As System.Windows.Forms.Label
    Friend WithEvents PriceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PriceLabel As System.Windows.Forms.Label
    Friend WithEvents TaxLabel As System.Windows.Forms.Label
    Friend WithEvents TaxTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CostLabel As System.Windows.Forms.Label
    Friend WithEvents CostTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MarginLabel As System.Windows.Forms.Label
    Friend WithEvents MarginTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EntryLabel As System.Windows.Forms.Label
    Friend WithEvents EntryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitLabel As System.Windows.Forms.Label
    Friend WithEvents SupplierCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MinimumStockLabel As System.Windows.Forms.Label
    Friend WithEvents NinthLabel As System.Windows.Forms.Label
    Friend WithEvents StockLabel As System.Windows.Forms.Label
    Friend WithEvents ShowInBoxCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IdentityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ThirdPanel As System.Windows.Forms.Panel
    Friend WithEvents ImagePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ColorExampleLabel As System.Windows.Forms.Label
    Friend WithEvents ColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents StockTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SupplierComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StockIdentityLabel As System.Windows.Forms.Label
    Friend WithEvents SectionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TaxPercentLabel As System.Windows.Forms.Label
    Friend WithEvents BarcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MinimumStockTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FifthLabel As System.Windows.Forms.Label
    Friend WithEvents SecondTaxLabel As System.Windows.Forms.Label
    Friend WithEvents TenthLabel As System.Windows.Forms.Label
    Friend WithEvents ExitTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SixthLabel As System.Windows.Forms.Label
    Friend WithEvents SecondTaxTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FirstPanel As System.Windows.Forms.Panel
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents SectionsPanel As PanelTactil.PanelTactil
    Friend WithEvents SuppliersPanel As PanelTactil.PanelTactil
    Friend WithEvents FirstLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The column fields that follow are only variables; a column shows in this grid only once it
    ''' is added to the grid's Columns collection.
    ''' </summary>
    Friend WithEvents ProductsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CustomerCodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TwentyFourthLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdLabel As System.Windows.Forms.Label
    Friend WithEvents SecondTaxPercentLabel As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondLabel As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SeparatorPanel As System.Windows.Forms.Panel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents ZoomFourInfoLabel As System.Windows.Forms.Label
    Friend WithEvents ZoomTwoInfoLabel As System.Windows.Forms.Label
    Friend WithEvents FlagInfoLabel As System.Windows.Forms.Label
    Friend WithEvents ZoomOneInfoLabel As System.Windows.Forms.Label
    Friend WithEvents ZoomThreeInfoLabel As System.Windows.Forms.Label
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents TwentySixthLabel As System.Windows.Forms.Label
    Friend WithEvents TwentyFifthLabel As System.Windows.Forms.Label
    Friend WithEvents NewCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TwentyThirdLabel As System.Windows.Forms.Label
    Friend WithEvents FourthLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLabel As System.Windows.Forms.Label
    Friend WithEvents CancelCodeButton As System.Windows.Forms.Button
    Friend WithEvents CodesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents BarcodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BarcodeDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SixteenthLabel As System.Windows.Forms.Label
    Friend WithEvents FourthFrame As System.Windows.Forms.Panel
    Friend WithEvents LanguagesListBox As System.Windows.Forms.ListBox
    Friend WithEvents ZoomFourButton As System.Windows.Forms.Button
    Friend WithEvents ZoomThreeButton As System.Windows.Forms.Button
    Friend WithEvents ZoomTwoButton As System.Windows.Forms.Button
    Friend WithEvents ZoomOneButton As System.Windows.Forms.Button
    Friend WithEvents RecoverButton As System.Windows.Forms.Button
    Friend WithEvents NewCodePanelTwo As System.Windows.Forms.Panel
    Friend WithEvents TextileTitleLabel As System.Windows.Forms.Label
    Friend WithEvents NewCodePanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleImageButton As System.Windows.Forms.Button
    Friend WithEvents ButtonsPanel As System.Windows.Forms.Panel
    Friend WithEvents ButtonFramePanel As System.Windows.Forms.Panel
    Friend WithEvents DeletingInfoLabel As System.Windows.Forms.Label
    Friend WithEvents EditingInfoLabel As System.Windows.Forms.Label
    Friend WithEvents AddingInfoLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Shadows hides Form.CancelButton, so assigning this field does not make the button the one
    ''' triggered by the Esc key; that takes MyBase.CancelButton.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Shadows hides Form.AcceptButton, so the Enter key default button stays whatever
    ''' MyBase.AcceptButton holds, whatever this field refers to.
    ''' </summary>
    Friend Shadows WithEvents AcceptButton As System.Windows.Forms.Button
    Friend WithEvents DeleteMessageLabel As System.Windows.Forms.Label
    Friend WithEvents NewCodeButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents PublisherComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FifteenthLabel As System.Windows.Forms.Label
    Friend WithEvents GenreComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FourteenthLabel As System.Windows.Forms.Label
    Friend WithEvents AuthorComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ThirteenthLabel As System.Windows.Forms.Label
    Friend WithEvents BindingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TwelfthLabel As System.Windows.Forms.Label
    Friend WithEvents PageCountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EleventhLabel As System.Windows.Forms.Label
    Friend WithEvents LocationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EighthLabel As System.Windows.Forms.Label
    Friend WithEvents IsbnTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SeventhLabel As System.Windows.Forms.Label
    Friend WithEvents LanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SeventeenthLabel As System.Windows.Forms.Label
    Friend WithEvents EighteenthLabel As System.Windows.Forms.Label
    Friend WithEvents SynopsisTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RemoveImageButton As System.Windows.Forms.Button

    Dim UtilityHelper As Utilidades.Utilidades1

    ''' <summary>
    ''' The Boolean flags here start False, so any code that reads them before setting them takes
    ''' the False path.
    ''' </summary>
    Dim FlagOne As Boolean
    Dim FlagTwo As Boolean
    Dim FlagThree As Boolean
    ''' <summary>
    ''' Starts as Nothing, like the other String fields in this class.
    ''' </summary>
    Dim PendingTextValue As String

    Dim DatabaseHelper As Utilidades.ConexionBD

    ''' <summary>
    ''' Starts at 0, which is also a valid first index, so the default value alone cannot tell "not
    ''' yet set" apart from the first item.
    ''' </summary>
    Dim SelectedIndex As Integer
    Dim FlagFour As Boolean

    Dim TextValue1 As String
    Dim TextValue2 As String
    Dim TextValue3 As String
    ''' <summary>
    ''' Long is a 64-bit signed integer, so both Long fields hold values far beyond the Integer
    ''' range before overflowing.
    ''' </summary>
    Dim LongValue1 As Long
    Dim TextValue4 As String
    Dim TextValue5 As String
    Dim TextValue6 As String
    Dim LongValue2 As Long

    ''' <summary>
    ''' These ObjetoPanel fields are WithEvents but start as Nothing, so no handler bound to them
    ''' can fire until each field is assigned an instance.
    ''' </summary>
    Friend WithEvents SupplierPanelObject As PanelTactil.ObjetoPanel
    Friend WithEvents SectionPanelObject As PanelTactil.ObjetoPanel
    Friend WithEvents AssignedColorPanelObject As PanelTactil.ObjetoPanel
    Friend WithEvents ColorPanelObject As PanelTactil.ObjetoPanel
    Friend WithEvents AssignedSizePanelObject As PanelTactil.ObjetoPanel
    Friend WithEvents SizePanelObject As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' A BindingSource keeps one current position over its DataSource, so controls bound through it
    ''' all follow the same record when that position changes.
    ''' </summary>
    Private ProductBindings As BindingSource
    ''' <summary>
    ''' Declared As List(Of Object), so the lists accept elements of any type, and reading an
    ''' element back as a specific type needs a cast.
    ''' </summary>
    Private SelectedItems As System.Collections.Generic.List(Of Object)
    Private OriginalItems As System.Collections.Generic.List(Of Object)
    ''' <summary>
    ''' Private and Boolean, so it starts False like the Dim flags above.
    ''' </summary>
    Private FlagFive As Boolean
    ''' <summary>
    ''' Typed to CodeRecord, so only CodeRecord instances can be added, and the list itself is
    ''' Nothing until created.
    ''' </summary>
    Private ItemList As List(Of CodeRecord)

End Class
