' Keeps the main form's layout scaled when its size changes, and handles hover, click and timer
' events on its controls. ResizeBegin stores the width and height in _costValue and _marginValue.
' ResizeEnd, and Resize when WindowState matches a constant-table value, set the form back to that
' stored size, pass old and new sizes to _resizer.CambiarTamaño, then store the resulting size.
' Each fr_Zoom and Bandera MouseMove/MouseLeave pair sets the visibility of its matching info
' label from constant-table values. fr_Zoom1 and fr_Zoom2 clicks call _resizer and _colorPalette.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private Sub SaveFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        _costValue = Me.Width
        _marginValue = Me.Height
    End Sub

    Private Sub ResizeFormProportionally(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' The new size is read first because the next two lines overwrite it; dragging from
        ' 800x600 to 1000x750 gives CambiarTamaño 800, 600, 1000, 750.
        Dim currentWidth As Double = Me.Width
        Dim currentHeight As Double = Me.Height
        Me.Width = CInt(_costValue)
        Me.Height = CInt(_marginValue)
        _resizer.CambiarTamaño(Me, _costValue, _marginValue, currentWidth, currentHeight, LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4160) <> 0)
        ' Storing whatever size the form has after the call makes it the starting point for the
        ' next resize.
        _costValue = Me.Width
        _marginValue = Me.Height
    End Sub

    Private Sub ScaleFormWhenRestored(sender As Object, e As EventArgs) Handles Me.Resize
        ' WinForms raises ResizeBegin and ResizeEnd for user dragging, not for window state
        ' changes, so those changes reach only this handler.
        If CInt(WindowState) = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4164) Then
            Dim currentWidth As Double = Me.Width
            Dim currentHeight As Double = Me.Height
            ' Same order as at ResizeEnd: keep the new size, go back to the stored one, then scale
            ' from old to new.
            Me.Width = CInt(_costValue)
            Me.Height = CInt(_marginValue)
            _resizer.CambiarTamaño(Me, _costValue, _marginValue, currentWidth, currentHeight, LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4168) <> 0)
            _costValue = Me.Width
            _marginValue = Me.Height
        End If
    End Sub

    Private Sub ReduceScreenResolution(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' The form itself is handed to _resizer, which works on it directly.
        _resizer.ReducirResolucion(Me)
    End Sub

    Private Sub UpdateZoom1InfoOnMouse(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' MouseMove fires on every pointer move, so this assignment repeats while the pointer is
        ' over fr_Zoom1.
        LblInfo_Zoom1.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4172) <> 0
    End Sub

    Private Sub UpdateZoom1Info(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4176) <> 0
    End Sub

    Private Sub UpdateZoom2InfoOnMouse(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4180) <> 0
    End Sub

    Private Sub UpdateZoom2Info(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4184) <> 0
    End Sub

    Private Sub UpdateZoom3InfoOnMouse(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4188) <> 0
    End Sub

    Private Sub UpdateZoom3Info(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4192) <> 0
    End Sub

    Private Sub UpdateZoom4InfoOnMouse(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4196) <> 0
    End Sub

    Private Sub UpdateZoom4Info(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4200) <> 0
    End Sub

    Private Sub IgnoreEvent(sender As Object, e As EventArgs) Handles fr_Zoom4.Click
    End Sub

    Private Sub UpdateFlagInfoOnMouse(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4204) <> 0
    End Sub

    Private Sub UpdateFlagInfo(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4208) <> 0
    End Sub

    Private Sub IncreaseColorIndexAndColorize(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced before colouring, so ColorearFormulario uses the new index.
        _colorPalette.AumentarIndicecol()
        _colorPalette.ColorearFormulario(Me)
    End Sub

    Private Sub IgnoreSecondEvent(sender As Object, e As EventArgs) Handles fr_Zoom3.Click
    End Sub

    Private Sub UpdateLanguageTimerTick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4212) <> 0
        ' The height depends on where lbIdiomas sits when the tick fires, minus a constant-table
        ' offset.
        Frame4.Height = lbIdiomas.Top - LiteralTable.IntConstants.c436e23e632df4be7bb944aba621bcdbb(4216)
    End Sub
End Class
