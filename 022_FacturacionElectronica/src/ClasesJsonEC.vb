' Data classes that Newtonsoft.Json maps to and from JSON payloads: a token pair, a reception
' request holding a key, date, issuer, receiver and an XML string, and identification blocks for
' issuer and receiver. Each JsonProperty attribute fixes the JSON key, so renaming a property
' keeps the wire name.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json

Public Class ClasesJsonEC

End Class


Public Class TokenEC
    ''Actualizacion 10-05-2018
    <JsonProperty("access_token")>
    Public Property access_token() As String

    <JsonProperty("refresh_token")>
    Public Property refresh_token() As String

End Class
Public Class RecepcionEC

    ''Actualizacion 10-05-2018
    <JsonProperty("clave")>
    Public Property clave() As String

    <JsonProperty("fecha")>
    Public Property fecha() As String

    <JsonProperty("emisor")>
    Public Property emisor() As Emisor

    <JsonProperty("receptor")>
    Public Property receptor() As Receptor

    <JsonProperty("comprobanteXml")>
    Public Property comprobanteXml() As String
End Class
Public Class EmisorECJS
    ''Actualizacion 17-05-2018
    <JsonProperty("TipoIdentificacion")>
    Public Property TipoIdentificacion() As String

    <JsonProperty("numeroIdentificacion")>
    Public Property numeroIdentificacion() As String


End Class
Public Class ReceptorECJS
    ''Actualizacion 10-05-2018
    <JsonProperty("TipoIdentificacion")>
    Public Property TipoIdentificacion() As String

    <JsonProperty("numeroIdentificacion")>
    Public Property numeroIdentificacion() As String

    ''' <summary>
    ''' With no JsonProperty attribute, Newtonsoft uses the property name sinReceptor as the key; it
    ''' stays False when the JSON omits it.
    ''' </summary>
    Public Property sinReceptor As Boolean = False

End Class
