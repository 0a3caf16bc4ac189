''' <summary>
''' Holds an issuer's name, identification, location, business activity, phone and email as settable
''' properties filled in by one constructor.
''' </summary>
Public Class EmisorCH
    ''' <summary>
    ''' Every property except Ubicacion_Barrio is set here, so Ubicacion_Barrio stays Nothing until
    ''' a caller assigns it.
    ''' </summary>
    Public Sub New(
                    ByVal pNombre As String,
                    ByVal pIdentificacion_Tipo As String,
                    ByVal pIdentificacion_Numero As String,
                    ByVal pUbicacion_Direccion As String,
                    ByVal pUbicacion_Ciudad As String,
                    ByVal pUbicacion_Comuna As String,
                    ByVal _giro As String,
                    ByVal pTelefono_CodigoPais As String,
                    ByVal pTelefono_Numero As Integer,
                    ByVal pCorreoElectronico As String)
        Nombre = pNombre
        Identificacion_Tipo = pIdentificacion_Tipo
        Identificacion_Numero = pIdentificacion_Numero
        Ubicacion_Direccion = pUbicacion_Direccion
        Ubicacion_Ciudad = pUbicacion_Ciudad
        Ubicacion_Comuna = pUbicacion_Comuna
        Giro = _giro
        Telefono_CodigoPais = pTelefono_CodigoPais
        Telefono_Numero = pTelefono_Numero
        CorreoElectronico = pCorreoElectronico
    End Sub
    Public Property Nombre As String

    Public Property Identificacion_Tipo As String

    Public Property Identificacion_Numero As String

    Public Property Ubicacion_Direccion As String

    Public Property Ubicacion_Ciudad As String

    Public Property Ubicacion_Comuna As String

    Public Property Ubicacion_Barrio As String

    Public Property Giro As String

    Public Property Telefono_CodigoPais As String

    ''' <summary>
    ''' The phone number is stored as an Integer, so leading zeros are not kept and values beyond
    ''' the Integer range cannot be passed in.
    ''' </summary>
    Public Property Telefono_Numero As Integer

    Public Property CorreoElectronico As String
End Class
