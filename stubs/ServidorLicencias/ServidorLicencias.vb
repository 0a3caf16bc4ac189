' Stand-in for the licence server that msCounter's forms (036) send their registration and machine-change
' requests to. It listens on this machine (the address of the setting ServidorLicencias) and refuses every
' request with 403 Forbidden; it grants nothing. It keeps the addresses it was asked for in Peticiones.
Imports System.Net

Public Module ServidorLicencias
    Public ReadOnly Peticiones As New Concurrent.ConcurrentQueue(Of String)

    Public Function Main(ByVal args As String()) As Integer
        Dim servidor As HttpListener = Iniciar(If(args.Length > 0, args(0), "http://127.0.0.1:8765/"))
        Console.ReadLine()
        servidor.Stop()
        Return 0
    End Function

    Public Function Iniciar(ByVal prefijo As String) As HttpListener
        Dim servidor As New HttpListener()
        servidor.Prefixes.Add(prefijo)
        servidor.Start()
        servidor.BeginGetContext(AddressOf Atender, servidor)
        Return servidor
    End Function

    Private Sub Atender(ByVal resultado As IAsyncResult)
        Dim servidor As HttpListener = DirectCast(resultado.AsyncState, HttpListener)
        If Not servidor.IsListening Then Return
        Dim contexto As HttpListenerContext = servidor.EndGetContext(resultado)
        servidor.BeginGetContext(AddressOf Atender, servidor)
        Peticiones.Enqueue(contexto.Request.RawUrl)
        contexto.Response.StatusCode = 403
        contexto.Response.Close()
    End Sub
End Module
