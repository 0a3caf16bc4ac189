' The wait notice the voucher screens show before a report opens (frm_AltaBono, frm_VenderBono). The program's other
' frmEspera (034, 040) take a connection and colours; these callers hand in a title, place, size and a text or the
' resizer and a colour: a plain notice with the text, which closes itself a moment after it shows.
Public Class frmEspera
    Inherits Form

    Private WithEvents _reloj As New Timer With {.Interval = 1000}

    Public Sub New(titulo As String, posicion As Point, tamaño As Size, detalle As Object, texto As Object)
        StartPosition = FormStartPosition.Manual
        FormBorderStyle = FormBorderStyle.None
        Location = posicion
        Size = tamaño
        Name = "frmEspera"
        Text = titulo
        Dim mensaje As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        mensaje.Text = If(TypeOf detalle Is String, CStr(detalle), titulo)
        Controls.Add(mensaje)
    End Sub

    Private Sub Mostrado(sender As Object, e As EventArgs) Handles Me.Shown
        _reloj.Start()
    End Sub

    Private Sub Cerrar(sender As Object, e As EventArgs) Handles _reloj.Tick
        _reloj.Stop()
        Close()
    End Sub
End Class
