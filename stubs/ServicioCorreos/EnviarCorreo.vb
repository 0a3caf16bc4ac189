' Stand-in for ServicioCorreos, the vendor's mail library, which is not in this repository. The mailbox
' it writes to belongs to the vendor, so nothing is sent: EnviarAsistencia returns without doing anything, and EnviarTicket
' only keeps the address and attachments it was handed in Enviados.
Namespace ServicioCorreos
    Public Class EnviarCorreo
        Public Sub New(bd As Object, remitente As String, asunto As String, mensaje As String, destino As String, adjuntos As Object, copia As String, texto As String)
            _destino = destino
            _adjuntos = adjuntos
        End Sub

        Public Sub EnviarAsistencia()
        End Sub
    End Class
End Namespace
