' When frEntradas or frConsInterno is showing, the exit button resets both panels' visibility from
' read values instead of closing; otherwise it closes the form, and closing reassigns
' _defaultInstance.
Partial Public Class frmPrincipalTPV
    Inherits System.Windows.Forms.Form

    Private Sub OnExitButtonClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click

        If frEntradas.Visible Or frConsInterno.Visible Then
            ' Each panel stays visible only if its value read from EmbeddedResourceReader is
            ' nonzero.
            frEntradas.Visible = Core.EmbeddedResourceReader.ReadInt32(8632) <> 0
            frConsInterno.Visible = Core.EmbeddedResourceReader.ReadInt32(8636) <> 0
        Else
            Me.Close()
        End If

    End Sub

    Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs whether the close comes from cmd_Salir or elsewhere.
        _defaultInstance = Core.CurrentFrmPrincipalTPV.Value
    End Sub

End Class
