' Sends a user's query to a remote web service and reports the outcome on the form. The contact
' address, the query text and the selected company are checked first. The values are then posted
' as form fields and the service's XML reply is read. After a successful send, a clock-in movement
' export runs. Network failures and error replies are shown in a status label and a message box.
' The send button is disabled while the call is in progress.
Imports System.Net

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Async Function EnviarConsultaAsync() As Task
        lblEmailNoValido.Visible = False

        Dim email As String = txtEmail.Text.Trim
        Dim consultas As String = txtConsulta.Text.Trim

        ' Each check returns before the send button is disabled, so these early exits need no
        ' re-enabling.
        If IsValidEmail(email) = False Then
            lblEmailNoValido.Visible = True
            txtEmail.Focus()
            Return
        End If

        If consultas.Length = 0 Then
            Dim resp As DialogResult = MessageBox.Show(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14011), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14088), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Dim ok As Boolean = txtConsulta.Focus()
            Return
        End If

        ' The prefix and the project code are joined before trimming, so only the outer whitespace
        ' of the combined value is removed.
        Dim codEmp As String = GetCodEmpresaSelected().Trim
        Dim codProyecto As String = (Me.PrefijoProyecto & Me.CodProyecto).Trim

        If codEmp.Length = 0 Then
            MessageBox.Show(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14109), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14088), MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return
        End If

        Dim asunto As String = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1139)
        ' Disabling the button stops a second send from starting while the upload is awaited; the
        ' Finally block turns it back on.
        cmdEnviar.Enabled = False
        lblEstadoAzure.ForeColor = Color.FromArgb(125, 15, 30)
        lblEstadoAzure.Text = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14383)


        Try
            ' need to enable TLS 1.2
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            ' The Using block disposes the client even when the upload or the XML parsing throws.
            Using webClient As New WebClient
                webClient.Encoding = System.Text.Encoding.UTF8

                Dim col As New Specialized.NameValueCollection

                col(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14424)) = codProyecto
                col(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14451)) = codEmp
                col(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14474)) = Me.CodActivoFijo

                col(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14491)) = email
                col(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14504)) = asunto
                col(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14529)) = consultas

                ' UploadValuesTaskAsync URL-encodes the collection and sends it with the given
                ' method string. A failed connection or an error status surfaces as a
                ' WebException, which the first handler below catches.
                Dim res As Byte() = Await webClient.UploadValuesTaskAsync(New Uri(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14546)), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14756), col)

                Dim responseStr As String = System.Text.Encoding.UTF8.GetString(res)
                ' Parse throws if the reply is not well-formed XML, and that exception reaches the
                ' general handler.
                Dim xDoc As System.Xml.Linq.XDocument = System.Xml.Linq.XDocument.Parse(responseStr)

                ' A reply with no root element is treated as an error. Otherwise the root
                ' attribute is compared with a fixed value.
                Dim esError As Boolean = (xDoc.Root Is Nothing OrElse CStr(xDoc.Root.Attribute(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14765))) = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14770))
                ' The thrown ApplicationException skips the success path and the export. The
                ' general handler then shows its message.
                If esError Then Throw New ApplicationException(Me.GetTextoError(xDoc, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14773)))

                Dim msg As String = CStr(xDoc.Root.Attribute(A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14840)))
                ' The query box is cleared only after a reply that passed the error check, so a
                ' failed send keeps the user's text.
                txtConsulta.Clear()

                lblEstadoAzure.ForeColor = Color.FromArgb(15, 125, 30)
                lblEstadoAzure.Text = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(949) & msg & A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14853)

            End Using

            ' An export failure is reported on its own and leaves the send status as it is, since
            ' the query was already sent.
            Try
                ' This line runs only after a successful send, always with True.
                Await Me.ExportarMovimientoFichaje(True)
            Catch exExport As Exception
                MessageBox.Show(exExport.Message, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14088), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Catch ex As Net.WebException
            lblEstadoAzure.ForeColor = Color.Firebrick
            lblEstadoAzure.Text = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14906)
            MessageBox.Show(Me.GetTextoWebException(ex), A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14088), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            lblEstadoAzure.ForeColor = Color.Firebrick
            lblEstadoAzure.Text = A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14773)
            Dim resp As DialogResult = MessageBox.Show(ex.Message, A.c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(14088), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdEnviar.Enabled = True
        End Try

    End Function

    ''' <summary>
    ''' The export flag is passed through unchanged, and the export is awaited inside this handler.
    ''' </summary>
    Private Async Sub EjecutarExportacion(exportarEnServer As Boolean)
        Await Me.ExportarMovimientoFichaje(exportarEnServer)
    End Sub


End Class
