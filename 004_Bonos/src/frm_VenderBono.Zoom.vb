' Keeps the form's size and its hover labels in step with user actions. A drag resize is handled
' in two steps: ResizeBegin saves the width and height, and ResizeEnd restores them before passing
' the old and new sizes to FormLayout.CambiarTamaño. The Resize handler does the same when the
' window state matches a value read from App.ResourceBlob. Mouse handlers set each info label's
' visibility from flags in that blob.
Partial Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run before ApplyFormSize so the fields hold the size from before the drag.
    ''' </summary>
    Private Sub RememberFormSize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeBegin
        _anchoFormulario = Me.Width
        _altoFormulario = Me.Height
    End Sub

    Private Sub ApplyFormSize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
        ' Keeps the size the user dragged to, because the next two lines overwrite Width and
        ' Height.
        Dim a As Double = Me.Width
        Dim b As Double = Me.Height
        ' Restores the old size so CambiarTamaño gets the form at its old size along with both
        ' sizes; a drag from 800x600 to 1000x750 passes 800, 600, 1000, 750.
        Me.Width = CInt(_anchoFormulario)
        Me.Height = CInt(_altoFormulario)
        App.AppServices.FormLayout.CambiarTamaño(Me, _anchoFormulario, _altoFormulario, a, b, App.ResourceBlob.ReadInt32(11140) <> 0)
        ' Saves the size CambiarTamaño left as the baseline for the next resize or state change.
        _anchoFormulario = Me.Width
        _altoFormulario = Me.Height
    End Sub

    Private Sub HandleWindowStateChange(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Acts only for the one window state whose number is read from the blob; other state
        ' changes leave the fields unchanged.
        If CInt(WindowState) = App.ResourceBlob.ReadInt32(11144) Then
            Dim b As Double = Me.Width
            Dim c As Double = Me.Height
            Me.Width = CInt(_anchoFormulario)
            Me.Height = CInt(_altoFormulario)
            App.AppServices.FormLayout.CambiarTamaño(Me, _anchoFormulario, _altoFormulario, b, c, App.ResourceBlob.ReadInt32(11148) <> 0)
            _anchoFormulario = Me.Width
            _altoFormulario = Me.Height
        End If
    End Sub

    Private Sub OnZoom1Click(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom1.Click
        App.AppServices.FormLayout.ReducirResolucion(Me)
    End Sub

    Private Sub ShowZoom1Label(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' Any nonzero flag read from the blob shows the label.
        LblInfo_Zoom1.Visible = App.ResourceBlob.ReadInt32(11152) <> 0
    End Sub

    Private Sub HideZoom1Label(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = App.ResourceBlob.ReadInt32(11156) <> 0
    End Sub

    Private Sub ShowZoom2Label(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = App.ResourceBlob.ReadInt32(11160) <> 0
    End Sub

    Private Sub HideZoom2Label(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = App.ResourceBlob.ReadInt32(11164) <> 0
    End Sub

    Private Sub ShowZoom3Label(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = App.ResourceBlob.ReadInt32(11168) <> 0
    End Sub

    Private Sub HideZoom3Label(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = App.ResourceBlob.ReadInt32(11172) <> 0
    End Sub

    Private Sub ShowZoom4Label(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = App.ResourceBlob.ReadInt32(11176) <> 0
    End Sub

    Private Sub HideZoom4Label(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = App.ResourceBlob.ReadInt32(11180) <> 0
    End Sub

    Private Sub ShowFlagLabel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = App.ResourceBlob.ReadInt32(11184) <> 0
    End Sub

    Private Sub HideFlagLabel(ByVal sender As Object, ByVal e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = App.ResourceBlob.ReadInt32(11188) <> 0
    End Sub

    Private Sub OnZoom2Click(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom2.Click
        ' The index must advance before ColorearFormulario so the form is painted with the new
        ' scheme.
        _colorScheme.AumentarIndicecol()
        _colorScheme.ColorearFormulario(Me)
    End Sub

    Private Sub OnZoom3Click(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom3.Click
    End Sub
End Class
