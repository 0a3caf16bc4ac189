' Prints labels: OnPrintClick adds up the quantities in grid_seleccion's rows into a label total,
' then prints one PrintDocument pass per label. For each Print call it attaches PrintSingleLabel
' to PrintPage and detaches it afterwards. The printer comes from _currentLabel's Impresora, and
' after the loop the form clears _instance, resets _labelIndex and closes. Etiqueta is a plain
' settings holder: its constructor copies every argument into a field, and each property reads or
' writes one field with no checks.
Imports System.Drawing.Printing

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    Private Sub OnPrintClick(sender As Object, e As EventArgs)
        ' One PrintDocument is reused for every pass of the loop below; only its printer name and
        ' PrintPage handler are touched on each pass.
        Dim printDoc As New PrintDocument()
        ' Every row in Rows is visited, so a row whose cell holds no value still goes through the
        ' conversion.
        For Each row As DataGridViewRow In grid_seleccion.Rows
            ' CInt turns a Nothing value into 0 and rounds halves to even, so 2.5 becomes 2 and
            ' 3.5 becomes 4; text that is not a number throws InvalidCastException, which stops
            ' the sum before anything prints.
            Dim quantity As Integer = CInt(row.Cells("").Value)
            ' _sumaCantidades is added to, not assigned, and this method never zeroes it first, so its
            ' value before the click counts toward the total.
            _sumaCantidades += quantity
        Next
        ' _totalLabels is the number of Print calls the loop aims for; for rows holding 3 and 2
        ' and a starting sum of 0, it is 5.
        _totalLabels = _sumaCantidades
        ' Each pass prints one document and adds one to _pageIndex, which this method only
        ' advances; starting from 0 with a total of 5, passes run for 0 through 4, and if
        ' _pageIndex already equals or exceeds the total nothing prints.
        Do While _pageIndex < _totalLabels
            ' The printer name is read from _currentLabel on every pass; a name that matches no
            ' installed printer makes Print throw InvalidPrinterException.
            printDoc.PrinterSettings.PrinterName = _currentLabel.Impresora
            ' Attaching just before Print and detaching right after keeps exactly one
            ' PrintSingleLabel handler on the document during each Print call; without the
            ' RemoveHandler, handlers would pile up and each page would run PrintSingleLabel once
            ' for every earlier pass as well.
            AddHandler printDoc.PrintPage, AddressOf PrintSingleLabel
            ' Print raises PrintPage on this thread before it returns, so the passes run strictly
            ' one after another.
            printDoc.Print()
            RemoveHandler printDoc.PrintPage, AddressOf PrintSingleLabel
            _pageIndex += 1
        Loop
        ' These resets run only after every pass, so PrintSingleLabel sees _instance and
        ' _labelIndex unchanged for the whole job.
        _instance = Nothing
        _labelIndex = 0
        ' Close runs once every pass of the loop has finished.
        Close()
    End Sub

    ''' <summary>
    ''' Empty: clicking cell content in grid_seleccion has no effect.
    ''' </summary>
    Private Sub OnGridCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_seleccion.CellContentClick
    End Sub

    ''' <summary>
    ''' Empty: clicking Label3 has no effect.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
    End Sub

    ''' <summary>
    ''' Holds one label format. Every value is kept exactly as given and nothing is validated, so
    ''' zero or negative sizes and any printer string are accepted.
    ''' </summary>
    Public Class Etiqueta
        ''' <summary>
        ''' Each field is set by the constructor and afterwards changes only through its matching
        ''' property.
        ''' </summary>
        Private _code As String
        Private _labelName As String
        ''' <summary>
        ''' Five elements, name, size, color, price and barcode, each get three flags: whether the
        ''' element shows, whether it is bold and whether it is centered.
        ''' </summary>
        Private _showName As Boolean
        Private _nameBold As Boolean
        Private _nameCentered As Boolean
        Private _showSize As Boolean
        Private _sizeBold As Boolean
        Private _sizeCentered As Boolean
        Private _showColor As Boolean
        Private _colorBold As Boolean
        Private _colorCentered As Boolean
        Private _showPrice As Boolean
        Private _priceBold As Boolean
        Private _priceCentered As Boolean
        Private _showBarcode As Boolean
        Private _barcodeBold As Boolean
        Private _barcodeCentered As Boolean
        ''' <summary>
        ''' Integer layout values; the code fixes no unit for them, so the same unit has to be used
        ''' for all of them.
        ''' </summary>
        Private _horizontalMargin As Integer
        Private _verticalMargin As Integer
        Private _horizontalSpacing As Integer
        Private _verticalSpacing As Integer
        Private _leftOffset As Integer
        Private _topOffset As Integer
        ''' <summary>
        ''' The sheet grid and the label and paper sizes are stored independently, with no check
        ''' that rows times label height fits the paper height.
        ''' </summary>
        Private _rows As Integer
        Private _columns As Integer
        Private _labelHeight As Integer
        Private _labelWidth As Integer
        Private _paperHeight As Integer
        Private _paperWidth As Integer
        Private _printerName As String
        Private _date As Date

        ''' <summary>
        ''' Arguments map to fields strictly by position: the five element triples in the order
        ''' name, size, color, price and barcode; then a through f into the margins, spacings and
        ''' offsets; then rows, columns, label height and width, paper height and width, printer and
        ''' date. Swapping two Boolean or two Integer arguments still compiles, so the order
        ''' matters.
        ''' </summary>
        Public Sub New(ByVal codigo As String, ByVal nombreetiqueta As String, ByVal nombre As Boolean, nombre_negrita As Boolean, nombre_centrado As Boolean, _
                       ByVal talla As Boolean, talla_negrita As Boolean, talla_centrado As Boolean, _
                       ByVal color As Boolean, color_negrita As Boolean, color_centrado As Boolean, _
                       ByVal pvp As Boolean, pvp_negrita As Boolean, pvp_centrado As Boolean, _
                       ByVal codigobarras As Boolean, codigobarras_negrita As Boolean, codigobarras_centrado As Boolean, _
                       ByVal a As Integer, b As Integer, c As Integer, d As Integer, e As Integer, f As Integer, _
                       filas As Integer, columnas As Integer, altoetiqueta As Integer, anchoetiqueta As Integer, altopapel As Integer, _
                       anchopapel As Integer, ByVal impresora As String, ByVal fecha As Date)
            _code = codigo
            _labelName = nombreetiqueta
            _showName = nombre
            _nameBold = nombre_negrita
            _nameCentered = nombre_centrado
            _showSize = talla
            _sizeBold = talla_negrita
            _sizeCentered = talla_centrado
            _showColor = color
            _colorBold = color_negrita
            _colorCentered = color_centrado
            _showPrice = pvp
            _priceBold = pvp_negrita
            _priceCentered = pvp_centrado
            _showBarcode = codigobarras
            _barcodeBold = codigobarras_negrita
            _barcodeCentered = codigobarras_centrado
            _horizontalMargin = a
            _verticalMargin = b
            _horizontalSpacing = c
            _verticalSpacing = d
            _leftOffset = e
            _topOffset = f
            _rows = filas
            _columns = columnas
            _labelHeight = altoetiqueta
            _labelWidth = anchoetiqueta
            _paperHeight = altopapel
            _paperWidth = anchopapel
            _printerName = impresora
            _date = fecha
        End Sub

        ''' <summary>
        ''' Each property below passes straight through to one field; setting it after construction
        ''' replaces the stored value and triggers no recalculation.
        ''' </summary>
        Public Property Codigo As String
            Get
                Return _code
            End Get
            Set(ByVal value As String)
                _code = value
            End Set
        End Property
        Public Property Nombreetiqueta As String
            Get
                Return _labelName
            End Get
            Set(ByVal value As String)
                _labelName = value
            End Set
        End Property
        Public Property Nombre As Boolean
            Get
                Return _showName
            End Get
            Set(ByVal value As Boolean)
                _showName = value
            End Set
        End Property
        Public Property Nombre_negrita As Boolean
            Get
                Return _nameBold
            End Get
            Set(ByVal value As Boolean)
                _nameBold = value
            End Set
        End Property
        Public Property Nombre_centrado As Boolean
            Get
                Return _nameCentered
            End Get
            Set(ByVal value As Boolean)
                _nameCentered = value
            End Set
        End Property
        Public Property Talla As Boolean
            Get
                Return _showSize
            End Get
            Set(ByVal value As Boolean)
                _showSize = value
            End Set
        End Property
        Public Property Talla_negrita As Boolean
            Get
                Return _sizeBold
            End Get
            Set(ByVal value As Boolean)
                _sizeBold = value
            End Set
        End Property
        Public Property Talla_centrado As Boolean
            Get
                Return _sizeCentered
            End Get
            Set(ByVal value As Boolean)
                _sizeCentered = value
            End Set
        End Property
        Public Property Color As Boolean
            Get
                Return _showColor
            End Get
            Set(ByVal value As Boolean)
                _showColor = value
            End Set
        End Property
        Public Property Color_negrita As Boolean
            Get
                Return _colorBold
            End Get
            Set(ByVal value As Boolean)
                _colorBold = value
            End Set
        End Property
        Public Property Color_centrado As Boolean
            Get
                Return _colorCentered
            End Get
            Set(ByVal value As Boolean)
                _colorCentered = value
            End Set
        End Property
        Public Property Pvp As Boolean
            Get
                Return _showPrice
            End Get
            Set(ByVal value As Boolean)
                _showPrice = value
            End Set
        End Property
        Public Property Pvp_negrita As Boolean
            Get
                Return _priceBold
            End Get
            Set(ByVal value As Boolean)
                _priceBold = value
            End Set
        End Property
        Public Property Pvp_centrado As Boolean
            Get
                Return _priceCentered
            End Get
            Set(ByVal value As Boolean)
                _priceCentered = value
            End Set
        End Property
        Public Property Codigobarras As Boolean
            Get
                Return _showBarcode
            End Get
            Set(ByVal value As Boolean)
                _showBarcode = value
            End Set
        End Property
        Public Property Codigobarras_negrita As Boolean
            Get
                Return _barcodeBold
            End Get
            Set(ByVal value As Boolean)
                _barcodeBold = value
            End Set
        End Property
        Public Property Codigobarras_centrado As Boolean
            Get
                Return _barcodeCentered
            End Get
            Set(ByVal value As Boolean)
                _barcodeCentered = value
            End Set
        End Property
        ''' <summary>
        ''' HorizontalMargin through TopOffset return what the constructor stored from arguments a
        ''' through f, in that order, unless they have been set since.
        ''' </summary>
        Public Property HorizontalMargin As Integer
            Get
                Return _horizontalMargin
            End Get
            Set(ByVal value As Integer)
                _horizontalMargin = value
            End Set
        End Property
        Public Property VerticalMargin As Integer
            Get
                Return _verticalMargin
            End Get
            Set(ByVal value As Integer)
                _verticalMargin = value
            End Set
        End Property
        Public Property HorizontalSpacing As Integer
            Get
                Return _horizontalSpacing
            End Get
            Set(ByVal value As Integer)
                _horizontalSpacing = value
            End Set
        End Property
        Public Property VerticalSpacing As Integer
            Get
                Return _verticalSpacing
            End Get
            Set(ByVal value As Integer)
                _verticalSpacing = value
            End Set
        End Property
        Public Property LeftOffset As Integer
            Get
                Return _leftOffset
            End Get
            Set(ByVal value As Integer)
                _leftOffset = value
            End Set
        End Property
        Public Property TopOffset As Integer
            Get
                Return _topOffset
            End Get
            Set(ByVal value As Integer)
                _topOffset = value
            End Set
        End Property
        ''' <summary>
        ''' Filas and Columnas are stored as given; a value of 0 is kept unchanged.
        ''' </summary>
        Public Property Filas As Integer
            Get
                Return _rows
            End Get
            Set(ByVal value As Integer)
                _rows = value
            End Set
        End Property
        Public Property Columnas As Integer
            Get
                Return _columns
            End Get
            Set(ByVal value As Integer)
                _columns = value
            End Set
        End Property
        Public Property Altoetiqueta As Integer
            Get
                Return _labelHeight
            End Get
            Set(ByVal value As Integer)
                _labelHeight = value
            End Set
        End Property
        Public Property Anchoetiqueta As Integer
            Get
                Return _labelWidth
            End Get
            Set(ByVal value As Integer)
                _labelWidth = value
            End Set
        End Property
        Public Property Altopapel As Integer
            Get
                Return _paperHeight
            End Get
            Set(ByVal value As Integer)
                _paperHeight = value
            End Set
        End Property
        Public Property Anchopapel As Integer
            Get
                Return _paperWidth
            End Get
            Set(ByVal value As Integer)
                _paperWidth = value
            End Set
        End Property
        ''' <summary>
        ''' Any string is stored unchanged; whether it names a real printer is not checked here.
        ''' </summary>
        Public Property Impresora As String
            Get
                Return _printerName
            End Get
            Set(ByVal value As String)
                _printerName = value
            End Set
        End Property
        ''' <summary>
        ''' Date is a value type, so passing Nothing for fecha stores the default Date value rather
        ''' than a null.
        ''' </summary>
        Public Property Fecha As Date
            Get
                Return _date
            End Get
            Set(ByVal value As Date)
                _date = value
            End Set
        End Property
    End Class

End Class
