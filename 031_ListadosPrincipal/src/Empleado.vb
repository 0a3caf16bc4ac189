''' <summary>
''' Holds one employee record as seven strings that only the constructor sets, exposing each through
''' a read-only property. Nothing can change an instance after it is built.
''' </summary>
Public Class Empleado
    Private clave As String
    Private pNombre As String
    Private pApellidos As String
    Private pImagen As String
    Private pColor As String
    Private pCodigoCliente As String
    Private pContraseña As String

    ''' <summary>
    ''' Reads from the field named clave, not from a field matching the property name.
    ''' </summary>
    ReadOnly Property codigo As String
        Get
            Return Me.clave
        End Get
    End Property
    ReadOnly Property nombre As String
        Get
            Return Me.pNombre
        End Get
    End Property
    ReadOnly Property apellidos As String
        Get
            Return Me.pApellidos
        End Get
    End Property
    ReadOnly Property imagen As String
        Get
            Return Me.pImagen
        End Get
    End Property
    ReadOnly Property color As String
        Get
            Return Me.pColor
        End Get
    End Property
    ReadOnly Property codigoCliente As String
        Get
            Return Me.pCodigoCliente
        End Get
    End Property
    ReadOnly Property contraseña As String
        Get
            Return Me.pContraseña
        End Get
    End Property
    ''' <summary>
    ''' Parameters are stored in declaration order without any checks, so null or empty values are
    ''' kept as passed.
    ''' </summary>
    Sub New(ByVal cod As String, ByVal nombre As String, ByVal apellidos As String, ByVal imagen As String, ByVal color As String, ByVal codigocliente As String, ByVal contraseña As String)
        Me.clave = cod
        Me.pNombre = nombre
        Me.pApellidos = apellidos
        Me.pImagen = imagen
        Me.pColor = color
        Me.pCodigoCliente = codigocliente
        Me.pContraseña = contraseña
    End Sub
End Class
