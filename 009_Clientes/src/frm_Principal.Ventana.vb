' Rescales the form's controls whenever the window is drag-resized or returned to the normal
' state, shows hint labels while the pointer is over the zoom buttons and the flag, and slides
' open a language list. The resize handlers share the remembered width and height in
' _currentBalance and _depositBalance, plus the redimensionando flag. ResizeBegin must run before
' ResizeEnd so that the old size is available when the drag finishes. The zoom buttons call into
' _resizer and _colorizer, and a language choice is stored through _database.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    ''' <summary>
    ''' True from ResizeBegin to ResizeEnd and while the Resize handler sets the size itself. This
    ''' stops the Resize events raised during a drag, or by the handler's own Width and Height
    ''' assignments, from starting a second rescale.
    ''' </summary>
    Private redimensionando As Boolean
    ''' <summary>
    ''' Records the size before the drag starts so ResizeEnd has the old dimensions: _currentBalance
    ''' holds the width and _depositBalance the height.
    ''' </summary>
    Private Sub RememberFormSize(sender As System.Object, e As System.EventArgs) Handles Me.ResizeBegin
        redimensionando = True
        _currentBalance = Me.Width
        _depositBalance = Me.Height
    End Sub
    Private Sub ScaleFormOnResize(sender As System.Object, e As System.EventArgs) Handles Me.ResizeEnd
        Dim ancho_act, alto_act As Double
        ancho_act = Me.Width
        alto_act = Me.Height
        ' The form is put back to its pre-drag size before CambiarTamaño runs, so the call sees
        ' the form at its old size and gets both pairs. For example, after dragging from 800x600
        ' to 1000x750, the form is reset to 800x600 and both sizes are passed. The size the form
        ' ends up at becomes the baseline for the next resize.
        Me.Width = _currentBalance
        Me.Height = _depositBalance
        _resizer.CambiarTamaño(Me, _currentBalance, _depositBalance, ancho_act, alto_act, True)
        _currentBalance = Me.Width
        _depositBalance = Me.Height
        redimensionando = False
    End Sub

    Private Sub ScaleFormOnWindowStateChange(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Resize fires on every size change, including during a drag. This handler only acts in
        ' the Normal state outside a drag, which covers restoring from maximized or minimized.
        ' Setting the flag first makes the Resize events raised by the assignments below return at
        ' once.
        If WindowState = FormWindowState.Normal AndAlso Not redimensionando Then
            redimensionando = True
            Dim ancho_act, alto_act As Double
            ancho_act = Me.Width
            alto_act = Me.Height
            Me.Width = _currentBalance
            Me.Height = _depositBalance
            _resizer.CambiarTamaño(Me, _currentBalance, _depositBalance, ancho_act, alto_act, False)
            _currentBalance = Me.Width
            _depositBalance = Me.Height
            redimensionando = False
        End If
    End Sub

    Private Sub ReduceResolutionOnZoom1Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        _resizer.ReducirResolucion(Me)
    End Sub
    ''' <summary>
    ''' Each hint label is visible only while the pointer is over its button, and MouseLeave hides
    ''' it again.
    ''' </summary>
    Private Sub ShowZoom1InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub
    Private Sub HideZoom1InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub
    Private Sub ShowZoom2InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub
    Private Sub HideZoom2InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub
    Private Sub ShowZoom3InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub
    Private Sub HideZoom3InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub
    Private Sub ShowZoom4InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub
    Private Sub HideZoom4InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub
    Private Sub OnZoom4Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click
    End Sub

    Private Sub ShowFlagInfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideFlagInfoOnMouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub IncreaseColorIndexOnZoom2Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced before recoloring so that ColorearFormulario applies the new value
        ' to the whole form.
        _colorizer.AumentarIndicecol()
        _colorizer.ColorearFormulario(Me)
    End Sub

    Private Sub ToggleLanguagePanelOnZoom3Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click
        ' Opens Frame4 down to the bottom of lbIdiomas to reveal the list. The timer collapses it
        ' on its first tick unless a selection closes it first.
        tmrIdiomas.Enabled = True
        Frame4.Height = lbIdiomas.Top + lbIdiomas.Height
    End Sub

    Private Sub OnLanguageSelectionChanged(sender As Object, e As EventArgs) Handles lbIdiomas.SelectedIndexChanged
        Dim variable As String = "Do you want to set " & lbIdiomas.SelectedItem & " as your language choice?" & vbNewLine & "(this program must be reloaded)"
        Dim x As MsgBoxResult = MsgBox(variable, CType((MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground), MsgBoxStyle), "Set language")
        If x = MsgBoxResult.Yes Then
            ' The choice is stored under the key "LENGUAJE" only when the user answers Yes. Either
            ' way, the panel shrinks to 3 pixels above the list, which hides it.
            _database.Update_BD_Local("LENGUAJE", "El lenguaje del programa se ha establecido a " & lbIdiomas.SelectedItem & ". Puede cambiarlo en Opciones/Idioma del programa", "", 1, "", 1, "", "", "", CLng(0))
        End If
        Frame4.Height = lbIdiomas.Top - 3
    End Sub

    Private Sub OnLanguageTimerTick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' The timer disables itself first, so it fires once per opening.
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 3
    End Sub

    ''' <summary>
    ''' These fields must be declared WithEvents for the Handles clauses above to attach to their
    ''' events.
    ''' </summary>
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents Frame4 As Panel
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button

    Friend WithEvents ch_Etiquetas As CheckBox
    Friend WithEvents Label23 As Label
    Friend WithEvents dpFechaAlta As DateTimePicker
End Class
