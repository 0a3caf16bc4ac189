' On load, lays out the speech controls beside their text boxes, sets the box colours, picks a
' tree type from the lowercased title, and then calls CrearArbol followed by RellenarArbol(0,
' Nothing).
Partial Class frmArbol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before Load runs, or ToLower throws a NullReferenceException.
    ''' </summary>
    Private strTitulo As String
    Private intTipoArbol As Integer

    Private Sub frmArbol_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Aligns the control's right edge with the text box's right edge and sets it 5 pixels
        ' above the box.
        LocucionVozTextoLectura.Left = txtRespuestaTexto.Left + txtRespuestaTexto.Width - LocucionVozTextoLectura.Width
        LocucionVozTextoLectura.Top = txtRespuestaTexto.Top - LocucionVozTextoLectura.Height - 5
        LocucionVozMiniTexto1.Left = txtBuscar.Left + txtBuscar.Width + 5
        LocucionVozMiniTexto1.Top = txtBuscar.Top
        lblNoEncontrado.BackColor = Color.Yellow
        txtRespuestaCliente.BackColor = Color.White
        txtBuscar.BackColor = Color.White
        txtRespuestaTexto.BackColor = Color.White
        ' Branches are tested in order and the first match wins, with 1 as the fallback; Or
        ' evaluates every Contains call.
        If strTitulo.ToLower().Contains("") Or strTitulo.ToLower().Contains("") Or strTitulo.ToLower().Contains("") Then
            intTipoArbol = 2
        ElseIf strTitulo.ToLower().Contains("") Or strTitulo.ToLower().Contains("") Or strTitulo.ToLower().Contains("") Then
            intTipoArbol = 3
        ElseIf strTitulo.ToLower().Contains("") Then
            intTipoArbol = 4
        ElseIf strTitulo.ToLower().Contains("") Then
            intTipoArbol = 5
        Else
            intTipoArbol = 1
        End If
        CrearArbol()
        RellenarArbol(0, Nothing)
    End Sub
End Class
