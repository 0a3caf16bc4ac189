' Builds and opens the payment form for aesthetics sales. The constructor first creates the
' colorizer, then calls lanzarPrincipal to build the controls, color them, resize the form and
' place it. It then calls ApplyLanguage, loads the customer unless a placeholder object was
' passed, and fills the total, tendered and change boxes. The order matters: lanzarPrincipal uses
' _colorizer, and every later step touches controls that exist only after InitializeComponent.
Imports System.Windows.Forms
Imports System.Reflection
Imports Utilidades
Imports System.ComponentModel

Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    'Modulo para realizar Cobros en la actividad de Estetica

    'Pagos: Deuda, Efectivo, Banco, Tarjeta, 

    Private _isLoading As Boolean = App.EmbeddedData.ReadInt32(20772) <> 0
    ''' <summary>
    ''' Each field gets its starting value from App.EmbeddedData at a fixed offset. Double reads
    ''' advance the offset by 8 and Int32 reads by 4. A Boolean field is True when its stored
    ''' integer is nonzero.
    ''' </summary>
    Private _bonoDendaAmount As Double = App.EmbeddedData.ReadDouble(20776)
    Private _lastVoucherNumber As Long = App.EmbeddedData.ReadInt32(20784)
    Private _clientId As Long = App.EmbeddedData.ReadInt32(20788)
    Private _voucherDiscount As Double = App.EmbeddedData.ReadDouble(20792)
    Private _amountTendered As Double = App.EmbeddedData.ReadDouble(20800)
    Private _appliedAmount As Double = App.EmbeddedData.ReadDouble(20808)
    Private _isDeliveryRequired As Boolean = App.EmbeddedData.ReadInt32(20816) <> 0
    Private _cashAmountHandlerOn As Boolean = App.EmbeddedData.ReadInt32(20820) <> 0
    Private _cardAmountHandlerOn As Boolean = App.EmbeddedData.ReadInt32(20824) <> 0
    Private _generateDebt As Boolean = App.EmbeddedData.ReadInt32(20828) <> 0
    Private _depositConfirmed As Boolean = App.EmbeddedData.ReadInt32(20832) <> 0
    Private _amountPaid As Double = App.EmbeddedData.ReadDouble(20836)
    Private _isDeposit As Boolean = App.EmbeddedData.ReadInt32(20844) <> 0
    Private _voucherLeftover As Double = App.EmbeddedData.ReadDouble(20848)
    Private _giftCardLeftover As Double = App.EmbeddedData.ReadDouble(20856)
    Private _voucherValue As Double = App.EmbeddedData.ReadDouble(20864)
    Private _giftCardAmount As Double = App.EmbeddedData.ReadDouble(20872)
    ''' <summary>
    ''' These three strings start empty rather than Nothing.
    ''' </summary>
    Private _employeeName As String = ""
    Private _currencySymbol As String = ""
    Private _receiptReference As String = ""
    Private _correosDisponibles As Boolean = App.EmbeddedData.ReadInt32(20880) <> 0
    Private _canDeferPayment As Boolean = App.EmbeddedData.ReadInt32(20884) <> 0
    ''' <summary>
    ''' Starts as an empty list, so the field is never Nothing after construction.
    ''' </summary>
    Private _appliedVouchers As List(Of App.AppGlobals.VoucherRecord) = New List(Of App.AppGlobals.VoucherRecord)()
    Private _isGiftCardSale As Boolean = App.EmbeddedData.ReadInt32(20888) <> 0
    Private _isDepositSale As Boolean = App.EmbeddedData.ReadInt32(20892) <> 0

    ''' <summary>
    ''' The colorizer is created first because lanzarPrincipal calls _colorizer.ColorearFormulario.
    ''' The name passed to it is the assembly name, a string-table entry and the form's type name
    ''' joined together.
    ''' </summary>
    Public Sub New(posicion As System.Drawing.Point, tamaño As System.Drawing.Size, total As Double, cliente As Object, ingresoDinDep As Boolean, fechaVentaCaja As DateTime, _empleado As Object)
        _colorizer = New Colorear(App.AppGlobals.Connection, App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, [Assembly].GetExecutingAssembly().GetName().Name & App.StringTable.GetString(7617) & Me.GetType().ToString())
        ' CType raises InvalidCastException if _empleado is not a PersonRecord.
        _employee = CType(_empleado, App.AppGlobals.PersonRecord)
        ' This runs InitializeComponent. Any earlier access to cmdDeuda or the text boxes would
        ' raise NullReferenceException.
        lanzarPrincipal(tamaño, posicion)
        ' Translation runs after the controls exist, so their texts can be replaced.
        ApplyLanguage()
        ' This is a reference comparison. When the caller passes the shared placeholder instance,
        ' no customer is loaded, so _customerId stays 0 and _clientFullName stays Nothing.
        If cliente Is App.ObjectHolder.Instance Then
        Else
            _cachedCustomer = CType(cliente, App.AppGlobals.CustomerRecord)
            _customerId = _cachedCustomer.Id
            ' The full name is Title and Description joined by a string-table separator.
            _clientFullName = _cachedCustomer.Title & App.StringTable.GetString(5511) & _cachedCustomer.Description
            _directDeposit = ingresoDinDep
            ' If(_directDeposit, 1, 0) turns the flag into an integer so it can be compared with
            ' the stored value. Both the customer-id test and the deposit test must pass.
            If _customerId > App.EmbeddedData.ReadInt32(20896) AndAlso If(_directDeposit, 1, 0) = App.EmbeddedData.ReadInt32(20900) Then
                cmdDeuda.Visible = App.EmbeddedData.ReadInt32(20904) <> 0
                cmdDeuda.Location = cmdTerminarVenta.Location
            End If
        End If
        ' FormatNumber takes DecimalPlaces as the number of decimal places; the three TriState
        ' values set leading digit, parentheses for negatives and digit grouping.
        txtTotal.Text = FormatNumber(total, App.AppGlobals.DecimalPlaces, CType(App.EmbeddedData.ReadInt32(20908), TriState), CType(App.EmbeddedData.ReadInt32(20912), TriState), CType(App.EmbeddedData.ReadInt32(20916), TriState))
        ' The tendered and change boxes are filled from stored integers, not from total.
        txtEntrega.Text = FormatNumber(App.EmbeddedData.ReadInt32(20920), App.AppGlobals.DecimalPlaces, CType(App.EmbeddedData.ReadInt32(20924), TriState), CType(App.EmbeddedData.ReadInt32(20928), TriState), CType(App.EmbeddedData.ReadInt32(20932), TriState))
        txtCambio.Text = FormatNumber(App.EmbeddedData.ReadInt32(20936), App.AppGlobals.DecimalPlaces, CType(App.EmbeddedData.ReadInt32(20940), TriState), CType(App.EmbeddedData.ReadInt32(20944), TriState), CType(App.EmbeddedData.ReadInt32(20948), TriState))
        _saleDate = fechaVentaCaja
        ' This assignment runs on every path, so cmdDeuda always ends at cmdTerminarVenta's
        ' position. Only its visibility depends on the customer branch.
        cmdDeuda.Location = cmdTerminarVenta.Location
    End Sub

    ''' <summary>
    ''' Translation happens only when DocumentPrefix differs from a string-table entry. Each call
    ''' replaces the shared App.AppGlobals.Languages with a new Idiomas.
    ''' </summary>
    Private Sub ApplyLanguage()
        'Traducir formulario
        If App.AppGlobals.DocumentPrefix <> App.StringTable.GetString(183) Then
            App.AppGlobals.Languages = New Idiomas()
            App.AppGlobals.Languages.TraducirFormulario(App.AppGlobals.Connection, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(tamaño As System.Drawing.Size, posicion As System.Drawing.Point)
        InitializeComponent()
        _colorizer.ColorearFormulario(Me)
        ' Scales the form from its designed width and height to the requested size. The final flag
        ' comes from stored data.
        App.AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, App.EmbeddedData.ReadInt32(9936) <> 0)
        ' The position is set after resizing, so the top-left corner lands at posicion.
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

End Class
