' Rescales the form's layout when the user drags, maximises or restores it, and wires the zoom,
' flag and info controls around it. A drag records the size at ResizeBegin as the base, and
' ResizeEnd hands the base and new sizes to CambiarTamaño. Maximise and restore follow the same
' path from Resize, with EstadoAnterior telling a restore apart from a plain resize. After each
' rescale, the form's resulting size becomes the base for the next one.
Imports ConfRegional
Imports Utilidades
Imports App.AppServices.FormLayout
Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Last window state other than minimised, so Resize can recognise a return from maximised.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal

    Private Sub frm_AltaBono_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        ' Base size at the start of a drag, which ResizeEnd scales from.
        _baseWidth = Me.Width
        _baseHeight = Me.Height

    End Sub

    Private Sub frm_AltaBono_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim vFormAncho, vFormAlto As Double
        vFormAncho = Me.Width
        vFormAlto = Me.Height
        ' The form is put back at the base size before the call, which receives both sizes. A drag
        ' from 800x600 to 1000x750 passes 800, 600, 1000, 750.
        Me.Width = _baseWidth
        Me.Height = _baseHeight
        Call CambiarTamaño(Me, _baseWidth, _baseHeight, vFormAncho, vFormAlto, gCambiarRes)
        ' Whatever size the form has after CambiarTamaño becomes the base for the next resize.
        _baseWidth = Me.Width
        _baseHeight = Me.Height


    End Sub
    Private Sub frm_AltaBono_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim vFormAncho, vFormAlto As Double
        ' ResizeBegin and ResizeEnd are not raised when the form is maximised or restored from
        ' maximised, so those cases are handled here with the same old-size and new-size steps.
        Dim Restaurada As Boolean = Me.WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        ' Minimised is not stored, so Maximized, then Minimized, then Normal still counts as a
        ' restore from maximised.
        If Me.WindowState <> FormWindowState.Minimized Then EstadoAnterior = Me.WindowState
        If Me.WindowState = FormWindowState.Maximized OrElse Restaurada Then
            vFormAncho = Me.Width
            vFormAlto = Me.Height
            ' The base here is the size recorded before maximising, or the maximised size when
            ' restoring.
            Me.Width = _baseWidth
            Me.Height = _baseHeight
            Call CambiarTamaño(Me, _baseWidth, _baseHeight, vFormAncho, vFormAlto, gCambiarRes)
            _baseWidth = Me.Width
            _baseHeight = Me.Height

        End If

    End Sub
    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' ReducirResolucion rescales the restore itself, so Resize must not rescale it again.
        EstadoAnterior = FormWindowState.Normal
        ReducirResolucion(Me)
    End Sub
    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' Each info label is shown while the pointer moves over its control and hidden when it
        ' leaves.
        LblInfo_Zoom1.Visible = True
    End Sub
    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub
    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub
    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub
    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub
    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' Advances the colour index in _buttonColors, then repaints the form with it.
        Call _buttonColors.AumentarIndicecol()
        _buttonColors.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub

    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick

        ' Disabling first makes this a single tick; Frame4's height becomes lbIdiomas.Top minus
        ' 20.
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 20
    End Sub

End Class
