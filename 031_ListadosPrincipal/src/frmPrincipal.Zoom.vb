' Keeps the form's layout in step with its size, and wires the zoom and flag controls to hover
' labels, a resolution reduction and a color change. RememberSize records a baseline size.
' ScaleFormToSize and ScaleMaximizedForm each pass that baseline and the current size to
' ScreenLayout.CambiarTamaño, then store the resulting size as the next baseline, so _scaleWidth
' and _scaleHeight are state shared across every resize. A timer that switches itself off sets
' Frame4's height from the language label's position.
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the width in _scaleWidth and the height in _scaleHeight. The scaling handlers
    ''' read these as the previous size, so this must run before either of them.
    ''' </summary>
    Private Sub RememberSize(ByVal sender As Object, ByVal e As System.EventArgs)
        _scaleWidth = Me.Width
        _scaleHeight = Me.Height
    End Sub

    Private Sub ScaleFormToSize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The new size is captured first because the next two lines put the form back to the
        ' baseline before scaling. For example, a baseline of 800x600 resized to 1000x750 calls
        ' CambiarTamaño with 800, 600, 1000, 750.
        Dim anchoActual As Double = Me.Width
        Dim altoActual As Double = Me.Height
        Me.Width = CInt(_scaleWidth)
        Me.Height = CInt(_scaleHeight)
        ProgramSupport.AppSettings.ScreenLayout.CambiarTamaño(Me, _scaleWidth, _scaleHeight, anchoActual, altoActual, True)
        ' Whatever size the form has after scaling becomes the baseline for the next resize.
        _scaleWidth = Me.Width
        _scaleHeight = Me.Height
    End Sub

    Private Sub ScaleMaximizedForm(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only a maximized form is rescaled here. In any other window state the baseline stays
        ' unchanged.
        If WindowState = FormWindowState.Maximized Then
            Dim anchoActual As Double = Me.Width
            Dim altoActual As Double = Me.Height
            Me.Width = CInt(_scaleWidth)
            Me.Height = CInt(_scaleHeight)
            ProgramSupport.AppSettings.ScreenLayout.CambiarTamaño(Me, _scaleWidth, _scaleHeight, anchoActual, altoActual, True)
            _scaleWidth = Me.Width
            _scaleHeight = Me.Height
        End If
    End Sub

    Private Sub ReduceResolution(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ProgramSupport.AppSettings.ScreenLayout.ReducirResolucion(Me)
    End Sub

    Private Sub ShowZoom1Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' MouseMove fires repeatedly while the pointer is over the frame, so the label stays shown
        ' until MouseLeave hides it.
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub HideZoom1Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub ShowZoom2Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub HideZoom2Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub ShowZoom3Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub HideZoom3Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub ShowZoom4Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub HideZoom4Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub OnZoom4Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.Click
    End Sub

    Private Sub ShowFlagInfo(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideFlagInfo(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub ApplyZoom2Colors(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced before coloring, so ColorearFormulario paints with the new value
        ' rather than the previous one.
        ProgramSupport.AppSettings.FormColors.AumentarIndicecol()
        ProgramSupport.AppSettings.FormColors.ColorearFormulario(Me)
    End Sub

    Private Sub OnZoom3Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click
    End Sub

    Private Sub OnLanguageTimerTick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrIdiomas.Tick
        ' Disabling the timer first makes this body run once each time the timer is enabled.
        tmrIdiomas.Enabled = False
        ' The height ends one less than the label's Top. For example, a Top of 120 gives a height
        ' of 119.
        Me.Frame4.Height = lbIdiomas.Top - 1
    End Sub

End Class
