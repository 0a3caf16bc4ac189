Imports System.IO

Partial Class frm_Idiomas
    ''' <summary>
    ''' Leaves the chosen language's file in bin\Idiomas, where this form looks for the language files:
    ''' an empty one is made when it is missing, as ObtenerNombreTraduccion and cmdAceptarTraduccion do.
    ''' </summary>
    Private Sub DescargarIdioma(ByVal fichero As String)
        If File.Exists(Application.StartupPath & "\bin\Idiomas\" & fichero) = False Then
            File.Create(Application.StartupPath & "\bin\Idiomas\" & fichero).Close()
        End If
    End Sub
End Class
