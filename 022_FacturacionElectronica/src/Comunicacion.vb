Imports System.Net.Http
Imports System.Xml
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' El envío de un comprobante al servicio de recepción de la hacienda y la consulta de su estado, en la dirección
''' del ajuste ServicioHacienda. Guarda lo enviado, lo respondido, el XML de respuesta y el mensaje (el estado).
''' </summary>
Public Class Comunicacion
    Public Property jsonEnvio As String = ""
    Public Property jsonRespuesta As String = ""
    Public Property xmlRespuesta As XmlDocument
    Public Property mensajeRespuesta As String = ""

    Public Sub EnvioDatos(token As String, recepcion As RecepcionEC)
        jsonEnvio = JsonConvert.SerializeObject(recepcion)
        Using c = Cliente(token)
            Dim respuesta = c.PostAsync("recepcion", New StringContent(jsonEnvio, Text.Encoding.UTF8, "application/json")).Result
            Leer(respuesta)
        End Using
    End Sub

    Public Sub ConsultaEstatus(token As String, clave As String)
        Using c = Cliente(token)
            Leer(c.GetAsync("recepcion/" & Uri.EscapeDataString(clave)).Result)
        End Using
    End Sub

    Private Shared Function Cliente(token As String) As HttpClient
        Dim c As New HttpClient() With {.BaseAddress = New Uri(My.Settings.ServicioHacienda)}
        If token <> "" Then c.DefaultRequestHeaders.Authorization = New Headers.AuthenticationHeaderValue("bearer", token)
        Return c
    End Function

    ''' <summary>El mensaje es el estado que da la respuesta; sin él, el código y el motivo HTTP.</summary>
    Private Sub Leer(respuesta As HttpResponseMessage)
        jsonRespuesta = respuesta.Content.ReadAsStringAsync().Result
        xmlRespuesta = Nothing
        mensajeRespuesta = CInt(respuesta.StatusCode) & " " & respuesta.ReasonPhrase
        If jsonRespuesta.StartsWith("{") Then
            Dim datos = JObject.Parse(jsonRespuesta)
            If datos("ind-estado") IsNot Nothing Then mensajeRespuesta = datos("ind-estado").ToString()
            If datos("respuesta-xml") IsNot Nothing Then xmlRespuesta = FuncionesCH.DecodeBase64ToXML(datos("respuesta-xml").ToString())
        End If
    End Sub
End Class

''' <summary>La consulta del estado de ConsultaFacturaEC: la misma consulta, sin token.</summary>
Public Class ComunicacionEC
    Inherits Comunicacion

    Public Class DatosTributarios
        Public Property Estado As String
    End Class

    Public Function ConsultarEC(clave As String) As DatosTributarios
        ConsultaEstatus("", clave)
        Return New DatosTributarios With {.Estado = mensajeRespuesta}
    End Function
End Class
