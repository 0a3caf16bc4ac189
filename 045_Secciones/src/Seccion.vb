''' <summary>
''' Holds one section's code, name, image, client code, color and integer position, all stored
''' exactly as passed to the constructor with no validation, so null or empty strings come through
''' unchanged. The private fields are assigned only in the constructor and exposed through read-only
''' properties, so changing any value here means creating a new Seccion instance.
''' </summary>
Public Class Seccion

    Private _codigo As String
    Private _nombre As String
    Private _imagen As String
    Private _codigoCliente As String
    Private _color As String
    Private _posicion As Integer

    Public Sub New(cod As String, nombre As String, imagen As String, codigocliente As String, color As String, posicion As Integer)

        Me._codigo = cod
        Me._nombre = nombre
        Me._imagen = imagen
        Me._codigoCliente = codigocliente
        Me._color = color
        Me._posicion = posicion

    End Sub

    Public ReadOnly Property codigo As String
        Get
            Return Me._codigo
        End Get
    End Property

    Public ReadOnly Property nombre As String
        Get
            Return Me._nombre
        End Get
    End Property

    Public ReadOnly Property imagen As String
        Get
            Return Me._imagen
        End Get
    End Property

    Public ReadOnly Property codigoCliente As String
        Get
            Return Me._codigoCliente
        End Get
    End Property

    Public ReadOnly Property color As String
        Get
            Return Me._color
        End Get
    End Property

    Public ReadOnly Property posicion As Integer
        Get
            Return Me._posicion
        End Get
    End Property


End Class
