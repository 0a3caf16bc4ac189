' Keeps five strings that the constructor sets once and read-only properties return unchanged,
' with no validation or conversion.
Option Strict On
Option Explicit On
Public Class Proveedor
    ''' <summary>
    ''' These fields are assigned only in the constructor, so a value can't change after creation.
    ''' </summary>
    Private _cod, _nombre, _imagen, _color, _codigoCliente As String

    ''' <summary>
    ''' All five parameters are strings, so swapped arguments still compile; callers must keep this
    ''' order.
    ''' </summary>
    Public Sub New(cod As String, nombre As String, imagen As String, color As String, codigocliente As String)
        _cod = cod
        _nombre = nombre
        _imagen = imagen
        _color = color
        _codigoCliente = codigocliente
    End Sub
    ''' <summary>
    ''' Returns the constructor's cod argument.
    ''' </summary>
    Public ReadOnly Property codigo() As String
        Get
            Return _cod
        End Get
    End Property
    Public ReadOnly Property nombre() As String
        Get
            Return _nombre
        End Get
    End Property
    Public ReadOnly Property imagen() As String
        Get
            Return _imagen
        End Get
    End Property
    Public ReadOnly Property color() As String
        Get
            Return _color
        End Get
    End Property
    Public ReadOnly Property codigoCliente() As String
        Get
            Return _codigoCliente
        End Get
    End Property

End Class
