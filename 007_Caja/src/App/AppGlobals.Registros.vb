Imports Caja
Namespace Global.App
    Partial Module AppGlobals

        ''' <summary>
        ''' PersonRecord has no setters, so each value is fixed once the constructor returns. A
        ''' changed reading needs a new instance. String arguments are not checked, so any of them
        ''' may be Nothing.
        ''' </summary>
        Public Class PersonRecord
            Public Sub New(ByVal newCode As String,
                           ByVal newName As String,
                           ByVal newUnit As String,
                           ByVal newCategory As String,
                           ByVal newRegion As String,
                           ByVal newSource As String,
                           ByVal newNote As String,
                           ByVal newValue As Double)
                ' Seven strings arrive in a row, and only their position tells them apart. After
                ' newName the order is unit, category, region, source, note, so swapped arguments
                ' compile without complaint.
                Me._code = newCode
                Me._name = newName
                Me._unit = newUnit
                Me._category = newCategory
                Me._region = newRegion
                Me._source = newSource
                Me._note = newNote
                Me._value = newValue
            End Sub

            Private _code As String
            Public ReadOnly Property Code As String
                Get
                    Return Me._code
                End Get
            End Property

            Private _name As String
            Public ReadOnly Property Name As String
                Get
                    Return Me._name
                End Get
            End Property

            Private _unit As String
            Public ReadOnly Property Unit As String
                Get
                    Return Me._unit
                End Get
            End Property

            Private _category As String
            Public ReadOnly Property Category As String
                Get
                    Return Me._category
                End Get
            End Property

            Private _region As String
            Public ReadOnly Property Region As String
                Get
                    Return Me._region
                End Get
            End Property

            Private _source As String
            Public ReadOnly Property Source As String
                Get
                    Return Me._source
                End Get
            End Property

            Private _note As String
            Public ReadOnly Property Note As String
                Get
                    Return Me._note
                End Get
            End Property

            Private _value As Double
            Public ReadOnly Property Value As Double
                Get
                    Return Me._value
                End Get
            End Property
        End Class

        Public Class ItemRecord
            ''' <summary>
            ''' Arguments run price, upper limit, mean, minimum, maximum, spread. This differs
            ''' from the field order, where Spread comes before Maximum. All six are Double, so a
            ''' positional call that follows the field order compiles and silently swaps values.
            ''' Named arguments rule that out.
            ''' </summary>
            Public Sub New(ByVal newCode As String,
                           ByVal newName As String,
                           ByVal newCategory As String,
                           ByVal newRegion As String,
                           ByVal newSource As String,
                           ByVal newPrice As Double,
                           ByVal newUpperLimit As Double,
                           ByVal newMean As Double,
                           ByVal newMinimum As Double,
                           ByVal newMaximum As Double,
                           ByVal newSpread As Double)
                ' Everything is stored as given. Nothing here makes Price <= UpperLimit or
                ' Minimum <= Mean <= Maximum hold, and NaN or infinity pass through unchanged.
                ' Code that depends on that ordering has to check it itself.
                Me._code = newCode
                Me._name = newName
                Me._category = newCategory
                Me._region = newRegion
                Me._source = newSource
                Me._price = newPrice
                Me._upperLimit = newUpperLimit
                Me._mean = newMean
                Me._minimum = newMinimum
                Me._maximum = newMaximum
                Me._spread = newSpread
            End Sub

            Private _code As String
            Public ReadOnly Property Code As String
                Get
                    Return Me._code
                End Get
            End Property

            Private _name As String
            ''' <summary>
            ''' Name is the only settable member of ItemRecord. A rename leaves Code, the limits
            ''' and the statistics exactly as constructed.
            ''' </summary>
            Public Property Name As String
                Set(value As String)
                    Me._name = value
                End Set
                Get
                    Return Me._name
                End Get
            End Property

            Private _category As String
            Public ReadOnly Property Category As String
                Get
                    Return Me._category
                End Get
            End Property

            Private _region As String
            Public ReadOnly Property Region As String
                Get
                    Return Me._region
                End Get
            End Property

            Private _source As String
            Public ReadOnly Property Source As String
                Get
                    Return Me._source
                End Get
            End Property

            Private _price As Double
            Public ReadOnly Property Price As Double
                Get
                    Return Me._price
                End Get
            End Property

            Private _upperLimit As Double
            Public ReadOnly Property UpperLimit As Double
                Get
                    Return Me._upperLimit
                End Get
            End Property

            Private _mean As Double
            Public ReadOnly Property Mean As Double
                Get
                    Return Me._mean
                End Get
            End Property

            Private _minimum As Double
            Public ReadOnly Property Minimum As Double
                Get
                    Return Me._minimum
                End Get
            End Property

            Private _spread As Double
            Public ReadOnly Property Spread As Double
                Get
                    Return Me._spread
                End Get
            End Property

            Private _maximum As Double
            Public ReadOnly Property Maximum As Double
                Get
                    Return Me._maximum
                End Get
            End Property
        End Class

        ''' <summary>
        ''' FlaggedRecord is fixed after construction like PersonRecord. Changing the flag
        ''' means building a new instance with the same descriptive fields.
        ''' </summary>
        Public Class FlaggedRecord
            Public Sub New(ByVal newCode As String,
                           ByVal newName As String,
                           ByVal newCategory As String,
                           ByVal newRegion As String,
                           ByVal newSource As String,
                           ByVal newFlagged As Boolean)
                Me._code = newCode
                Me._name = newName
                Me._category = newCategory
                Me._region = newRegion
                Me._source = newSource
                Me._flagged = newFlagged
            End Sub

            Private _code As String
            Public ReadOnly Property Code As String
                Get
                    Return Me._code
                End Get
            End Property

            Private _name As String
            Public ReadOnly Property Name As String
                Get
                    Return Me._name
                End Get
            End Property

            Private _category As String
            Public ReadOnly Property Category As String
                Get
                    Return Me._category
                End Get
            End Property

            Private _region As String
            Public ReadOnly Property Region As String
                Get
                    Return Me._region
                End Get
            End Property

            Private _source As String
            Public ReadOnly Property Source As String
                Get
                    Return Me._source
                End Get
            End Property

            Private _flagged As Boolean
            Public ReadOnly Property Flagged As Boolean
                Get
                    Return Me._flagged
                End Get
            End Property
        End Class

        Public Class VoucherRecord
            ''' <summary>
            ''' Every member is settable, and VoucherRecord is a class. Any list or variable holding
            ''' the same instance sees a change made through any other reference to it. Copy into a
            ''' new VoucherRecord when independent values are needed.
            ''' </summary>
            Public Sub New(ByVal newNumber As Long,
                           ByVal newAmountUsed As Double,
                           ByVal newLeftover As Double,
                           ByVal newFullValue As Double,
                           ByVal newDiscount As Double)
                ' The voucher number is kept as a raw Long with no range check and no conversion. The
                ' four amounts map positionally: newAmountUsed to AmountUsed through newDiscount to Discount.
                Me._number = newNumber
                Me._amountUsed = newAmountUsed
                Me._leftover = newLeftover
                Me._fullValue = newFullValue
                Me._discount = newDiscount
            End Sub

            Private _number As Long
            Public Property Number As Long
                Set(value As Long)
                    Me._number = value
                End Set
                Get
                    Return Me._number
                End Get
            End Property

            Private _amountUsed As Double
            Public Property AmountUsed As Double
                Set(value As Double)
                    Me._amountUsed = value
                End Set
                Get
                    Return Me._amountUsed
                End Get
            End Property

            Private _leftover As Double
            Public Property Leftover As Double
                Set(value As Double)
                    Me._leftover = value
                End Set
                Get
                    Return Me._leftover
                End Get
            End Property

            Private _fullValue As Double
            Public Property FullValue As Double
                Set(value As Double)
                    Me._fullValue = value
                End Set
                Get
                    Return Me._fullValue
                End Get
            End Property

            Private _discount As Double
            Public Property Discount As Double
                Set(value As Double)
                    Me._discount = value
                End Set
                Get
                    Return Me._discount
                End Get
            End Property
        End Class

    End Module
End Namespace
