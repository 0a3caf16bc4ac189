''' <summary>
''' Holds three record types whose string values are set once by the constructor and then only read
''' back through read-only properties. Proveedor and Seccion carry the same five strings, and
''' Temporada the same minus color. No member changes a field after construction, and no argument is
''' checked, so Nothing or an empty string passed in comes back unchanged from the matching
''' property.
''' </summary>
Public Class Proveedor
    Dim _cod As String
    Dim _nombre As String
    Dim _imagen As String
    Dim _color As String
    Dim _codigocliente As String
    ''' <summary>
    ''' Stores each argument as given, with no check or trimming; this is the only place the fields
    ''' are set.
    ''' </summary>
    Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String, ByVal codigocliente As String)
        _cod = cod
        _nombre = nombre
        _imagen = imagen
        _color = color
        _codigocliente = codigocliente
    End Sub
    ReadOnly Property codigo As String
        Get
            ' VB names ignore case, so Codigo is the property's own implicit return variable, and
            ' assigning it sets what Get returns.
            Codigo = _cod
        End Get
    End Property
    ReadOnly Property nombre As String
        Get
            nombre = _nombre
        End Get
    End Property
    ReadOnly Property imagen As String
        Get
            imagen = _imagen
        End Get
    End Property
    ReadOnly Property color As String
        Get
            Color = _color
        End Get
    End Property
    ReadOnly Property codigoCliente As String
        Get
            ' _codigoCliente is the same field as _codigocliente, since identifiers ignore case.
            codigoCliente = _codigoCliente
        End Get
    End Property
End Class
''' <summary>
''' Same fields and constructor argument order as Proveedor, but a separate type, so one cannot be
''' passed where the other is expected.
''' </summary>
Public Class Seccion
    Dim _cod As String
    Dim _nombre As String
    Dim _imagen As String
    Dim _color As String
    Dim _codigocliente As String
    Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String, ByVal codigocliente As String)
        _cod = cod
        _nombre = nombre
        _imagen = imagen
        _color = color
        _codigocliente = codigocliente
    End Sub
    ReadOnly Property codigo As String
        Get
            Codigo = _cod
        End Get
    End Property
    ReadOnly Property nombre As String
        Get
            nombre = _nombre
        End Get
    End Property
    ReadOnly Property imagen As String
        Get
            imagen = _imagen
        End Get
    End Property
    ReadOnly Property color As String
        Get
            Color = _color
        End Get
    End Property
    ReadOnly Property codigoCliente As String
        Get
            codigoCliente = _codigoCliente
        End Get
    End Property
End Class
''' <summary>
''' Like Seccion without color; the constructor takes four arguments, codigocliente last.
''' </summary>
Public Class Temporada
    Dim _cod As String
    Dim _nombre As String
    Dim _imagen As String
    Dim _codigocliente As String
    Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal codigocliente As String)
        _cod = cod
        _nombre = nombre
        _imagen = imagen
        _codigocliente = codigocliente
    End Sub
    ReadOnly Property codigo As String
        Get
            Codigo = _cod
        End Get
    End Property
    ReadOnly Property nombre As String
        Get
            nombre = _nombre
        End Get
    End Property
    ReadOnly Property imagen As String
        Get
            imagen = _imagen
        End Get
    End Property
    ReadOnly Property codigoCliente As String
        Get
            codigoCliente = _codigoCliente
        End Get
    End Property
End Class
