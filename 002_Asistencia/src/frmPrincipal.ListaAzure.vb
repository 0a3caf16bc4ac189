' Handles deletion and listing of Azure consultations for the main form. Double-clicking a cell in
' the "Eliminar" column asks for confirmation and then hands the row's ConsultasAzure to
' EliminarArchivoAzure. CargarLista sends a "LIST_AZURE" request with the consultation id,
' container and connection data, and accepts only an XML reply whose root has ok="1". On success
' it marks the status label green and reloads the pending-signature list.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Async Sub dgvConsultasAzure_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvConsultasAzure.CellDoubleClick

        ' Clicks on header cells report an index of -1, so they are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            Return
        End If

        'Verificamos si es la columna de eliminar
        If dgvConsultasAzure.Columns(e.ColumnIndex).Name = "Eliminar" Then

            ' Rows without a ConsultasAzure in their Tag are skipped silently.
            Dim consultaAzure = TryCast(dgvConsultasAzure.Rows(e.RowIndex).Tag, ConsultasAzure)
            If consultaAzure Is Nothing Then
                Return
            End If

            If MessageBox.Show("¿Seguro que desea eliminar el archivo " & consultaAzure.NombreArchivo.ToString() & "?", "Confirmar eliminación", MessageBoxButtons.YesNo,
                MessageBoxIcon.Warning) <> DialogResult.Yes Then
                Exit Sub
            End If

            Await EliminarArchivoAzure(consultaAzure)
        End If
    End Sub

    Private Async Function CargarLista(ByVal consultaAzure As ConsultasAzure) As Threading.Tasks.Task

        If consultaAzure Is Nothing Then
            Return
        End If

        ' Both values are trimmed and URL-escaped, so characters such as spaces or "&" cannot
        ' split the query string.
        Dim strContenedor As String = ObtenerContenedor().Trim()
        Dim strDatos As String = (DatosConexionInicio & DatosConexionFin).Trim()
        Dim strUrl As String = "https://servicio.example/api/consultas?id=" & consultaAzure.Id.ToString() & "&contenedor=" & Uri.EscapeDataString(strContenedor) & "&datos=" & Uri.EscapeDataString(strDatos)

        Try

            'Forzamos a TLS 1.2 (versiones recomendadas más recientes)
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            'posts a REST API
            Dim strResponse As String
            Using wc As New System.Net.WebClient()
                wc.Encoding = System.Text.Encoding.UTF8
                ' The custom verb "LIST_AZURE" is sent with an empty body.
                strResponse = Await wc.UploadStringTaskAsync(New Uri(strUrl), "LIST_AZURE", "")
            End Using

            'Separa respuesta y verifica que sea exitosa
            Dim xmlDoc As XDocument = XDocument.Parse(strResponse)
            ' A missing ok attribute reads as Nothing, which compares unequal to "1", so it also
            ' throws.
            If xmlDoc.Root Is Nothing OrElse CStr(xmlDoc.Root.Attribute("ok")) <> "1" Then
                Throw New ApplicationException(LeerMensajeXML(xmlDoc, "Error al procesar la lista desde Azure."))
            End If

            'Visualmente indicamos que la conexión bien
            lblEstadoAzure.ForeColor = Color.FromArgb(&H40, &HC0, &H40)
            lblEstadoAzure.Text = "SERVICIO AZURE - OK"

            'Obtiene lista  de consultas no firmadas en Azure y verifica que sea exitosa
            Await CargarListaPendientesFirmaAzure(True)

        Catch ex As Exception
            ' Parse and network failures land here as well, and the status label keeps its
            ' previous text.
            MessageBox.Show("ERROR en cargar la lista de consultas a firmar. " & ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


End Class
