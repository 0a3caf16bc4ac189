' Stand-in for the tax authority's services that 022 calls, which are not rebuilt. ServicioHacienda listens on this
' machine (the address of 022's setting ServicioHacienda): POST token gives a token for a user and password, POST
' recepcion takes a document (JSON with its key and the signed XML in Base64) from a holder of a token, and GET
' recepcion/<key> answers its status: "aceptado" when the XML's signature verifies, else "rechazado", with a
' response XML. The clients of the seed and token-from-seed web services (EnviarFacturaCH) work in this process:
' a seed is a fresh number, and a token is given only for a signed seed that was handed out.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.Xml
Imports System.Text
Imports System.Xml
Imports Newtonsoft.Json.Linq

Public Module ServicioHacienda
    Public ReadOnly Recibidos As New ConcurrentDictionary(Of String, JObject)
    Friend ReadOnly Tokens As New ConcurrentDictionary(Of String, Boolean)
    Friend ReadOnly Semillas As New ConcurrentDictionary(Of String, Boolean)

    Public Function Iniciar(ByVal prefijo As String) As HttpListener
        Dim servidor As New HttpListener()
        servidor.Prefixes.Add(prefijo)
        servidor.Start()
        servidor.BeginGetContext(AddressOf Atender, servidor)
        Return servidor
    End Function

    Friend Function NuevoToken() As String
        Dim token As String = Guid.NewGuid().ToString("N")
        Tokens(token) = True
        Return token
    End Function

    Friend Function FirmaValida(documento As XmlDocument) As Boolean
        Dim nodo = documento.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
        If nodo.Count = 0 Then Return False
        Dim firma As New SignedXml(documento)
        firma.LoadXml(CType(nodo(0), XmlElement))
        Return firma.CheckSignature()
    End Function

    Private Sub Atender(ByVal resultado As IAsyncResult)
        Dim servidor As HttpListener = DirectCast(resultado.AsyncState, HttpListener)
        If Not servidor.IsListening Then Return
        Dim contexto As HttpListenerContext = servidor.EndGetContext(resultado)
        servidor.BeginGetContext(AddressOf Atender, servidor)
        Dim respuesta As String = ""
        Try
            contexto.Response.StatusCode = Responder(contexto.Request, respuesta)
        Catch ex As Exception
            contexto.Response.StatusCode = 400
            respuesta = New JObject From {{"error", ex.Message}}.ToString()
        End Try
        Dim bytes = Encoding.UTF8.GetBytes(respuesta)
        contexto.Response.ContentType = "application/json"
        contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
        contexto.Response.Close()
    End Sub

    Private Function Responder(peticion As HttpListenerRequest, ByRef respuesta As String) As Integer
        Dim ruta As String = peticion.Url.AbsolutePath.TrimEnd("/"c)
        Dim cuerpo As String = New StreamReader(peticion.InputStream, Encoding.UTF8).ReadToEnd()
        If peticion.HttpMethod = "POST" AndAlso ruta.EndsWith("/token") Then
            Dim datos = Web.HttpUtility.ParseQueryString(cuerpo)
            If String.IsNullOrEmpty(datos("username")) OrElse String.IsNullOrEmpty(datos("password")) Then
                respuesta = "{""error"":""invalid_grant""}"
                Return 401
            End If
            respuesta = New JObject From {{"access_token", NuevoToken()}, {"refresh_token", Guid.NewGuid().ToString("N")}}.ToString()
            Return 200
        End If
        If peticion.HttpMethod = "POST" AndAlso ruta.EndsWith("/recepcion") Then
            Dim autorizacion As String = If(peticion.Headers("Authorization"), "")
            If Not autorizacion.StartsWith("bearer ", StringComparison.OrdinalIgnoreCase) OrElse Not Tokens.ContainsKey(autorizacion.Substring(7)) Then Return 401
            Dim documento = JObject.Parse(cuerpo)
            If String.IsNullOrEmpty(CStr(documento("clave"))) OrElse String.IsNullOrEmpty(CStr(documento("comprobanteXml"))) Then Return 400
            Recibidos(CStr(documento("clave"))) = documento
            Return 202
        End If
        Dim recibido As JObject = Nothing
        If peticion.HttpMethod = "GET" AndAlso ruta.Contains("/recepcion/") AndAlso
           Recibidos.TryGetValue(Uri.UnescapeDataString(ruta.Substring(ruta.LastIndexOf("/"c) + 1)), recibido) Then
            Dim xml As New XmlDocument() With {.PreserveWhitespace = True}
            xml.LoadXml(Encoding.UTF8.GetString(Convert.FromBase64String(CStr(recibido("comprobanteXml")))))
            Dim estado As String = If(FirmaValida(xml), "aceptado", "rechazado")
            Dim mensaje As New XElement("MensajeHacienda", New XElement("Clave", CStr(recibido("clave"))), New XElement("Mensaje", estado))
            respuesta = New JObject From {{"clave", recibido("clave")}, {"fecha", recibido("fecha")}, {"ind-estado", estado},
                {"respuesta-xml", Convert.ToBase64String(Encoding.UTF8.GetBytes(mensaje.ToString()))}}.ToString()
            Return 200
        End If
        Return 404
    End Function
End Module

Namespace Servicio_CrSeed_CH_DESARROLLO
    Public Class CrSeedClient
        Public Function getStateAsync() As Task(Of String)
            Return Task.FromResult("0")
        End Function

        Public Function getSeedAsync() As Task(Of String)
            Dim semilla As String = (100000000000L + CLng(New Random().NextDouble() * 800000000000L)).ToString()
            Semillas(semilla) = True
            Return Task.FromResult(semilla)
        End Function

        ''' <summary>El estado, el cierre y la anulación del canal de un cliente de servicio web (ClientBase).</summary>
        Public Property State As System.ServiceModel.CommunicationState = System.ServiceModel.CommunicationState.Opened

        Public Sub Close()
            State = System.ServiceModel.CommunicationState.Closed
        End Sub

        Public Sub Abort()
            State = System.ServiceModel.CommunicationState.Closed
        End Sub
    End Class
End Namespace

Namespace Servicio_GetTokenFroSeed_CH_DESARROLLO
    Public Class GetTokenFromSeed
        Friend Token As String = ""

        Public Overrides Function ToString() As String
            Return Token
        End Function
    End Class

    Public Class GetTokenFromSeedClient
        Public Function getState() As String
            Return "0"
        End Function

        ''' <summary>Un token para una semilla dada por CrSeedClient y firmada; si no, ninguno.</summary>
        Public Function getTokenAsync(documento As String) As Task(Of GetTokenFromSeed)
            Dim respuesta As New GetTokenFromSeed()
            Dim xml As New XmlDocument()
            xml.LoadXml(documento)
            Dim semilla = xml.SelectSingleNode("//Semilla")
            If semilla IsNot Nothing AndAlso Semillas.TryRemove(semilla.InnerText, Nothing) AndAlso FirmaValida(xml) Then respuesta.Token = NuevoToken()
            Return Task.FromResult(respuesta)
        End Function

        ''' <summary>El cierre del canal de un cliente de servicio web (ClientBase).</summary>
        Public Sub Close()
        End Sub
    End Class
End Namespace
