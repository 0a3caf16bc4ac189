' Obtains credentials from two remote services and keeps them in accessToken and refreshToken.
' GetTokenHacienda posts an OAuth password grant as a form to the token endpoint and stores both
' tokens from the JSON reply. ObtenerSemilla asks a seed service for a seed and also stores it in
' accessToken, so whichever method ran last decides what accessToken holds.
Imports System.Net
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Collections.Generic

Public Class TokenHaciendaCH


    Public Property accessToken As String
    Public Property refreshToken As String


    Public Sub GetTokenHacienda(usuario As String, password As String)
        Try
            ' Both tokens are cleared first, so after a failure they read as empty instead of
            ' keeping an earlier login.
            accessToken = ""
            refreshToken = ""

            Dim clientID As String = "api-prod"

            ' The identity service of the tax authority, at the address of the setting ServicioHacienda.
            Dim url_ = My.Settings.ServicioHacienda & "token"

            ' The URL is built by plain concatenation, so the setting must end with a slash for
            ' "token" to become its own path segment.
            Using client As New HttpClient()
            Dim dict = New List(Of KeyValuePair(Of String, String))
            dict.Add(New KeyValuePair(Of String, String)("client_id", clientID))
            dict.Add(New KeyValuePair(Of String, String)("grant_type", "password"))
            dict.Add(New KeyValuePair(Of String, String)("username", usuario))
            dict.Add(New KeyValuePair(Of String, String)("password", password))
            Dim formUrlEncodedContent = New FormUrlEncodedContent(dict)
            Using token = client.PostAsync(url_, formUrlEncodedContent).Result
            Dim stJson As String
            stJson = token.Content.ReadAsStringAsync().Result

            Dim objetoToken As Token = JsonConvert.DeserializeObject(Of Token)(stJson)

            If token.StatusCode <> HttpStatusCode.OK Then
                ' A non-OK reply throws after the body was read; for 401 Unauthorized the message
                ' is "400.0: 401 Unauthorized".
                Throw New Exception("400.0: " & CInt(token.StatusCode).ToString() & " " & token.ReasonPhrase)
            End If

            accessToken = objetoToken.access_token
            refreshToken = objetoToken.refresh_token
            End Using
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub ObtenerSemilla()

        Dim userToken As String = ""

        Dim client As New Servicio_CrSeed_CH_DESARROLLO.CrSeedClient
        Try
        Dim state As String = client.getStateAsync().Result
        Dim Exito As Boolean = False

        ' Keeps calling getSeedAsync until it returns something other than Nothing, with no limit
        ' and no delay between attempts.
        While Exito = False
            Dim responseSeed As String = client.getSeedAsync().Result
            If responseSeed IsNot Nothing Then
                userToken = responseSeed.ToString
                Exito = True
            End If
        End While

        Finally
            ' A faulted channel cannot be closed normally, so it is aborted; otherwise Close ends
            ' the session.
            If client.State = System.ServiceModel.CommunicationState.Faulted Then client.Abort() Else client.Close()
        End Try

        ' If a call above throws, control leaves before this line and accessToken keeps its
        ' previous value.
        accessToken = userToken

    End Sub

End Class
