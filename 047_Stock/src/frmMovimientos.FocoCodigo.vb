' Colors the code text box with the focus color while it has focus, then restores the normal
' text-box color.
Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

    Private Sub OnCodeTextBoxGotFocus(sender As Object, e As System.EventArgs) Handles txtcodigo.GotFocus
        txtcodigo.BackColor = Core.AppState.Colorizer.ObtenerColor_Foco
        ' Selecting everything lets a newly typed code replace the old one.
        txtcodigo.SelectAll()

    End Sub

    Private Sub OnCodeTextBoxLostFocus(sender As Object, e As System.EventArgs) Handles txtcodigo.LostFocus
        txtcodigo.BackColor = Core.AppState.Colorizer.ObtenercolorTextBox

    End Sub
End Class
