' Resto de la clase CompruebaAz: la búsqueda de textos ocultos msj y la comprobación de conexión.
' Los valores de msj (dirección del servicio, SQL, nombres de columnas y archivos, mensajes) no están
' en este repositorio: msj devuelve siempre String.Empty.
Partial Public Class CompruebaAz

    Private Function msj(clave As String) As String
        Return String.Empty
    End Function

    ' Hay conexión cuando responde el servidor de licencias, en la dirección del ajuste ServidorLicencias (esta máquina).
    Private Function TieneConexionAInternet() As Boolean
        Try
            Dim respuesta As System.Net.WebResponse = System.Net.WebRequest.Create(My.Settings.ServidorLicencias).GetResponse()
            respuesta.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
