' Stand-in for ServicioCorreos (see EnviarCorreo.vb): the ticket e-mail of the till's charge screen (007) and the
' window of the mail service's offers, which is the vendor's and not here (it only shows).
Namespace ServicioCorreos
    Partial Public Class EnviarCorreo
        Public Shared ReadOnly Enviados As New List(Of Object())
        Private _destino As String
        Private _adjuntos As Object

        ' Nothing is sent: the address and the attachments are kept, and the answer is that no mail went out.
        Public Function EnviarTicket() As Boolean
            Enviados.Add(New Object() {_destino, _adjuntos})
            Return False
        End Function
    End Class

    Public Class frmPrincipal
        Inherits System.Windows.Forms.Form

        Public Sub New(conexion As Object, nombre As String, codigo As String, idioma As String)
        End Sub
    End Class
End Namespace
