' Adds to the form two nested private types, FilterItem and ProductItem, each holding five strings
' that only its constructor sets and that read-only properties expose; the two differ only in
' naming the price property Precio3 or Precio2.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private Class FilterItem
        Private _codigoCabys As String
        Private _descripcion As String
        Private _codigoTarifa As String
        Private _unidad As String
        Private _precio As String

        ''' <summary>
        ''' Arguments bind by position: codigo, texto, tarifa, medida and valor feed CodigoCabys,
        ''' Descripcion, CodigoTarifa, Unidad and the price, and since all are strings, swapped
        ''' arguments compile silently.
        ''' </summary>
        Public Sub New(ByVal codigo As String, ByVal texto As String, ByVal tarifa As String, ByVal medida As String, ByVal valor As String)
            _codigoCabys = codigo
            _descripcion = texto
            _codigoTarifa = tarifa
            _unidad = medida
            _precio = valor
        End Sub

        Public ReadOnly Property CodigoCabys() As String
            Get
                Return _codigoCabys
            End Get
        End Property

        Public ReadOnly Property Descripcion() As String
            Get
                Return _descripcion
            End Get
        End Property

        Public ReadOnly Property CodigoTarifa() As String
            Get
                Return _codigoTarifa
            End Get
        End Property

        Public ReadOnly Property Unidad() As String
            Get
                Return _unidad
            End Get
        End Property

        ''' <summary>
        ''' The price is kept as the text passed in, unparsed, so callers must convert it and handle
        ''' Nothing or malformed input themselves.
        ''' </summary>
        Public ReadOnly Property Precio3() As String
            Get
                Return _precio
            End Get
        End Property
    End Class

    Private Class ProductItem
        Private _codigoCabys As String
        Private _descripcion As String
        Private _codigoTarifa As String
        Private _unidad As String
        Private _precio As String

        ''' <summary>
        ''' Takes its arguments in the same positional order as FilterItem's constructor.
        ''' </summary>
        Public Sub New(ByVal codigo As String, ByVal texto As String, ByVal tarifa As String, ByVal medida As String, ByVal valor As String)
            _codigoCabys = codigo
            _descripcion = texto
            _codigoTarifa = tarifa
            _unidad = medida
            _precio = valor
        End Sub

        Public ReadOnly Property CodigoCabys() As String
            Get
                Return _codigoCabys
            End Get
        End Property

        Public ReadOnly Property Descripcion() As String
            Get
                Return _descripcion
            End Get
        End Property

        Public ReadOnly Property CodigoTarifa() As String
            Get
                Return _codigoTarifa
            End Get
        End Property

        Public ReadOnly Property Unidad() As String
            Get
                Return _unidad
            End Get
        End Property

        ''' <summary>
        ''' The types share no base class or interface, so moving data between them means copying
        ''' each property and mapping Precio3 to Precio2 by hand.
        ''' </summary>
        Public ReadOnly Property Precio2() As String
            Get
                Return _precio
            End Get
        End Property
    End Class
End Class
