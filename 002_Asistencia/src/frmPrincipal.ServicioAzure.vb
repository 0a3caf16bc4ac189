Imports System.Net

Partial Public Class frmPrincipal

    ' Lo que el envío de consultas manda de esta instalación: el proyecto es el programa (TPV) de este disco, y el
    ' activo fijo, este equipo (su procesador).
    Friend ReadOnly Property PrefijoProyecto As String = "TPV-"
    Friend ReadOnly Property CodProyecto As String
        Get
            Return strDisco
        End Get
    End Property
    Friend ReadOnly Property CodActivoFijo As String
        Get
            Return strProc
        End Get
    End Property

    ' Datos de conexión del contenedor: la dirección de sus consultas en el servicio (la de My.Settings).
    Private ReadOnly Property DatosConexionInicio As String
        Get
            Return My.Settings.ServicioAsistencia
        End Get
    End Property
    Private ReadOnly Property DatosConexionFin As String = "consultas"

    ''' <summary>La empresa es la base de datos abierta (el mismo nombre que elige el teléfono de WhatsApp).</summary>
    Private Function GetCodEmpresaSelected() As String
        Return strNombreBD
    End Function

    Private Function ObtenerContenedor() As String
        Return GetCodEmpresaSelected()
    End Function

    Private Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef proc As String)
        frmTestimonio.ObtenerDisco_Procesador(disco, proc)
    End Sub

    Private Sub AbroConexion()
        AbroConexionCRM()
        cnn = CRM
    End Sub

    Private Sub ConfigurarPantalla()
        ControlesInicialesAzure()
    End Sub

    Private Sub FormatoDataGrid()
        ConfigurarColumnasGrid()
    End Sub

    ''' <summary>Muestra los datos de una consulta nueva, que el diseño deja ocultos; mientras se envía (True) quedan bloqueados.</summary>
    Private Sub MostrarAzure(enviando As Boolean)
        For Each c As Control In {txtEmail, txtConsulta, cmdEnviar}
            c.Visible = True
            c.Enabled = Not enviando
        Next
    End Sub

    Private Async Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        Await EnviarConsultaAsync()
    End Sub

    Private Function cadena(texto As String) As String
        Return If(texto, "")
    End Function

    Private Function LeerMensajeXML(xDoc As XDocument, porDefecto As String) As String
        Dim mensaje As String = CStr(xDoc.Root?.Attribute("mensaje"))
        Return If(String.IsNullOrEmpty(mensaje), porDefecto, mensaje)
    End Function

    Private Function GetTextoError(xDoc As XDocument, porDefecto As String) As String
        Return LeerMensajeXML(xDoc, porDefecto)
    End Function

    Private Function GetTextoWebException(ex As WebException) As String
        Return ex.Message
    End Function

    ''' <summary>Tras enviar una consulta, lo que cambia en el servidor es el historial: se vuelve a leer.</summary>
    Private Function ExportarMovimientoFichaje(exportarEnServer As Boolean) As Task
        Return If(exportarEnServer, ActualizarGrillaAzureAsync(), Task.CompletedTask)
    End Function

    Private Function CargarListaPendientesFirmaAzure(avisar As Boolean) As Task
        Return ActualizarGrillaAzureAsync()
    End Function

    ''' <summary>Pide al servicio (la dirección de My.Settings) una orden sobre las consultas de la empresa; sin ok="1" falla con su mensaje.</summary>
    Private Async Function LlamarServicioAzure(verbo As String, consulta As String, porDefecto As String) As Task(Of XDocument)
        Dim url As String = My.Settings.ServicioAsistencia & "consultas?contenedor=" & Uri.EscapeDataString(ObtenerContenedor()) & consulta
        Dim respuesta As String
        Using wc As New WebClient()
            wc.Encoding = System.Text.Encoding.UTF8
            respuesta = Await wc.UploadStringTaskAsync(New Uri(url), verbo, "")
        End Using
        Dim xDoc As XDocument = XDocument.Parse(respuesta)
        If xDoc.Root Is Nothing OrElse CStr(xDoc.Root.Attribute("ok")) <> "1" Then Throw New ApplicationException(LeerMensajeXML(xDoc, porDefecto))
        Return xDoc
    End Function

    ''' <summary>Llena la rejilla con las consultas de la empresa y vuelve a marcar la que estaba elegida.</summary>
    Private Async Function ActualizarGrillaAzureAsync() As Task
        Dim elegida As Long = obtenerIdIncidenciaSeleccionada()
        Dim xDoc As XDocument = Await LlamarServicioAzure("LIST_AZURE", "", "Error al leer las consultas.")
        dgvConsultasAzure.Rows.Clear()
        For Each el As XElement In xDoc.Root.Elements()
            Dim c As New ConsultaAzureCache With {.Id = CLng(el.@id), .NombreArchivo = el.@archivo, .Consulta = el.@consulta, .Descripcion = el.@descripcion, .Resolucion = el.@resolucion}
            obtenerFechasDesglosadas(el.@fecha, c)
            dgvConsultasAzure.Rows(dgvConsultasAzure.Rows.Add(c.Id, c.fechaCreacion, c.horaCreacion, c.Consulta, el.@estado)).Tag = c
        Next
        seleccionarFilaGridConsultas(elegida)
    End Function

    Private Async Sub ActualizarDatosAzure(avisar As Boolean)
        Try
            Await ActualizarGrillaAzureAsync()
        Catch ex As Exception
            lblEstadoAzure.ForeColor = Color.Firebrick
            lblEstadoAzure.Text = ex.Message
            If avisar Then MessageBox.Show(ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Function EliminarArchivoAzure(consulta As ConsultasAzure) As Task
        Try
            Await LlamarServicioAzure("DELETE", "&id=" & consulta.Id, "Error al eliminar la consulta.")
            Await ActualizarGrillaAzureAsync()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class

''' <summary>Una consulta guardada en el servicio (la fila de la rejilla lleva la suya en Tag).</summary>
Friend Class ConsultasAzure
    Public Id As Long
    Public NombreArchivo As String
End Class

Friend Class Registro
    Inherits ConsultasAzure
    Public fechaCreacion As String
    Public horaCreacion As String
    Public ReadOnly Property idIncidencia As Long
        Get
            Return Id
        End Get
    End Property
End Class

Friend Class ConsultaAzureCache
    Inherits Registro
    Public Consulta As String
    Public Descripcion As String
    Public Resolucion As String
End Class
