''' <summary>
''' Botón de ayuda que llevan los formularios de varias partes (BotonAyuda1): al pulsarlo abre la
''' página o el archivo de ayuda que indica WebAyuda.
''' </summary>
Public Class BotonAyuda
    Inherits UserControl

    Public Property WebAyuda As String

    Private Sub AbrirAyuda(sender As Object, e As EventArgs) Handles Me.Click
        If Not String.IsNullOrEmpty(WebAyuda) Then Process.Start(WebAyuda)
    End Sub
End Class
