''' <summary>
''' Los datos del emisor y del receptor que escriben FacturaElectronicaCR y TiqueteElectronicoCR (y, el receptor,
''' FacturaElectronicaCH), como EmisorCH: propiedades sin validación.
''' </summary>
Public Class EmisorCR
    ''' <summary>
    ''' Copies all eleven arguments into the properties in parameter order, with no checks. The
    ''' phone number is a string here, while the test passes EmisorCH an integer.
    ''' </summary>
    Public Sub New(pNombre As String, pIdentificacion_Tipo As String, pIdentificacion_Numero As String,
                   pUbicacion_Provincia As String, pUbicacion_Canton As String, pUbicacion_Distrito As String,
                   pUbicacion_Barrio As String, pUbicacion_OtrasSenas As String,
                   pTelefono_CodigoPais As String, pTelefono_Numero As String, pCorreoElectronico As String)
        Nombre = pNombre
        Identificacion_Tipo = pIdentificacion_Tipo
        Identificacion_Numero = pIdentificacion_Numero
        Ubicacion_Provincia = pUbicacion_Provincia
        Ubicacion_Canton = pUbicacion_Canton
        Ubicacion_Distrito = pUbicacion_Distrito
        Ubicacion_Barrio = pUbicacion_Barrio
        Ubicacion_OtrasSenas = pUbicacion_OtrasSenas
        Telefono_CodigoPais = pTelefono_CodigoPais
        Telefono_Numero = pTelefono_Numero
        CorreoElectronico = pCorreoElectronico
    End Sub
    ''' <summary>
    ''' Nothing in this class fills these properties or checks that they are set, so an empty or
    ''' Nothing value is stored as it is.
    ''' </summary>
    Public Property Nombre As String
    Public Property Identificacion_Tipo As String
    Public Property Identificacion_Numero As String
    Public Property Ubicacion_Provincia As String
    Public Property Ubicacion_Canton As String
    Public Property Ubicacion_Distrito As String
    Public Property Ubicacion_Barrio As String
    Public Property Ubicacion_OtrasSenas As String
    Public Property Telefono_CodigoPais As String
    Public Property Telefono_Numero As String
    Public Property CorreoElectronico As String
End Class

''' <summary>
''' Same pattern as EmisorCR, but with no address fields: only name, identification, phone and
''' email.
''' </summary>
Public Class ReceptorCR
    ''' <summary>
    ''' Six values copied one to one, with no checks.
    ''' </summary>
    Public Sub New(pNombre As String, pIdentificacion_Tipo As String, pIdentificacion_Numero As String,
                   pTelefono_CodigoPais As String, pTelefono_Numero As String, pCorreoElectronico As String)
        Nombre = pNombre
        Identificacion_Tipo = pIdentificacion_Tipo
        Identificacion_Numero = pIdentificacion_Numero
        Telefono_CodigoPais = pTelefono_CodigoPais
        Telefono_Numero = pTelefono_Numero
        CorreoElectronico = pCorreoElectronico
    End Sub
    Public Property Nombre As String
    Public Property Identificacion_Tipo As String
    Public Property Identificacion_Numero As String
    Public Property Telefono_CodigoPais As String
    Public Property Telefono_Numero As String
    Public Property CorreoElectronico As String
End Class

''' <summary>
''' Adds no members, so FacturaElectronicaCH gets exactly the data that a ReceptorCR would hold.
''' </summary>
Public Class ReceptorCH
    Inherits ReceptorCR
    Public Sub New(pNombre As String, pIdentificacion_Tipo As String, pIdentificacion_Numero As String,
                   pTelefono_CodigoPais As String, pTelefono_Numero As String, pCorreoElectronico As String)
        ' Passes every argument straight to ReceptorCR in the same order.
        MyBase.New(pNombre, pIdentificacion_Tipo, pIdentificacion_Numero, pTelefono_CodigoPais, pTelefono_Numero, pCorreoElectronico)
    End Sub
End Class

''' <summary>El emisor del tiquete EC (TiqueteElectronicoEC).</summary>
Public Class EmisorEC
    ''' <summary>
    ''' No constructor. Callers set only the fields they need through an object initializer, and the
    ''' rest stay Nothing.
    ''' </summary>
    Public Property Nombre As String
    Public Property Identificacion_Numero As String
    Public Property serie As String
    ''' <summary>
    ''' The test for the EC ticket expects this value in the emisor's Ubicacion element.
    ''' </summary>
    Public Property Ubicacion_Direccion As String
    ''' <summary>
    ''' A string, unlike EmisorCH's integer phone. The EC ticket test expects it in the Telefono
    ''' element.
    ''' </summary>
    Public Property Telefono_Numero As String
End Class
