Imports System.Net
Imports System.Net.Mail

''' <summary>
''' Un envío de correo desde la cuenta del usuario: remitente y cuenta (su contraseña) entran en el servidor
''' SMTP que dan los datos del programa ("servidor" o "servidor:puerto"); los destinatarios van separados por ";".
''' frmEnvio lo lanza en su propio hilo (Enviar).
''' </summary>
Public Class Envio
    Private ReadOnly mNombre, mRemitente, mCuenta, mServidor, mAsunto, mMensaje, mDestinatarios As String
    Private ReadOnly mAdjuntos As List(Of String)

    Public Sub New(nombre As String, remitente As String, cuenta As String, servidor As String, asunto As String, mensaje As String, destinatarios As String, adjuntos As List(Of String))
        mNombre = nombre : mRemitente = remitente : mCuenta = cuenta : mServidor = servidor
        mAsunto = asunto : mMensaje = mensaje : mDestinatarios = destinatarios : mAdjuntos = adjuntos
    End Sub

    ''' <summary>Un fallo del servidor no puede acabar el programa desde este hilo, y frmEnvio no tiene dónde mostrarlo: se descarta.</summary>
    Public Sub Enviar()
        Try
            EnviarCorreo()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EnviarCorreo()
        Using correo As New MailMessage()
            correo.From = New MailAddress(mRemitente, mNombre)
            For Each destino In mDestinatarios.Split(";"c)
                If destino.Trim <> "" Then correo.Bcc.Add(destino.Trim)
            Next
            correo.Subject = mAsunto
            correo.Body = mMensaje
            For Each adjunto In mAdjuntos
                correo.Attachments.Add(New Attachment(adjunto))
            Next
            Dim partes = mServidor.Split(":"c)
            Dim cliente As New SmtpClient(partes(0))
            If partes.Length > 1 Then cliente.Port = CInt(partes(1))
            cliente.Credentials = New NetworkCredential(mRemitente, mCuenta)
            cliente.Send(correo)
        End Using
    End Sub
End Class
