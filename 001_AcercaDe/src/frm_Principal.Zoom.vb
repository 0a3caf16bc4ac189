' Rescales the form's contents whenever its size changes and handles the hover labels and clicks
' of the zoom controls. A drag records the size in ResizeBegin, and ResizeEnd hands the old and
' new sizes to _redimensionador. Maximizing and restoring skip those two events, so the Resize
' handler does the same work for them, using _estadoVentanaPrevio to spot the restore. _ancho and
' _alto are shared by these handlers and always hold the size the contents were last scaled for.
Imports System.Windows

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private Sub SaveFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        ' Stores the size before the drag, so ResizeEnd has a base to compare against.
        _ancho = Me.Width
        _alto = Me.Height
    End Sub

    Private Sub ApplyScaledResize(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        ' For example, a drag from 800x600 to 1000x750 captures 1000 and 750 here, puts the form
        ' back to 800x600, and calls CambiarTamaño with 800, 600, 1000 and 750.
        Dim AnchoActual As Double = Me.Width
        Dim AltoActual As Double = Me.Height

        ' The form goes back to the stored size before the call, so the resizer starts from the
        ' dimensions the contents match.
        Me.Width = CInt(_ancho)
        Me.Height = CInt(_alto)

        Call _redimensionador.CambiarTamaño(Me, _ancho, _alto, AnchoActual, AltoActual, True)
        ' Records whatever size the call leaves, ready for the next resize.
        _ancho = Me.Width
        _alto = Me.Height
    End Sub


    ''' <summary>
    ''' Updated on every Resize so that a change from Maximized to Normal can be detected.
    ''' </summary>
    Private _estadoVentanaPrevio As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' Maximizing does not raise ResizeBegin or ResizeEnd, so this Resize handler covers that case.
    ''' Restoring from maximized to normal raises neither either, so it is handled here as well.
    ''' Other states are left to the drag handlers.
    ''' </summary>
    Private Sub ScaleWhenMaximized(sender As Object, e As EventArgs) Handles Me.Resize
        ' The old state is read before the field is overwritten; otherwise a restore could not be
        ' detected.
        Dim estadoPrevio As FormWindowState = _estadoVentanaPrevio
        _estadoVentanaPrevio = Me.WindowState
        If Me.WindowState = FormWindowState.Maximized OrElse
           (Me.WindowState = FormWindowState.Normal AndAlso estadoPrevio = FormWindowState.Maximized) Then
            Dim AnchoActual, AltoActual As Double
            AnchoActual = Me.Width
            AltoActual = Me.Height

            Me.Width = CInt(_ancho)
            Me.Height = CInt(_alto)

            Call _redimensionador.CambiarTamaño(Me, _ancho, _alto, AnchoActual, AltoActual, True)
            _ancho = Me.Width
            _alto = Me.Height
        End If

    End Sub


    Private Sub ReduceResolutionOnZoom1Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' From maximized, ScaleWhenMaximized scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else _redimensionador.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' Each label shows while the pointer is over its control and hides again when the pointer
    ''' leaves.
    ''' </summary>
    Private Sub ShowZoom1InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        Me.LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub HideZoom1InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        Me.LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub ShowZoom2InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        Me.LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub HideZoom2InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        Me.LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub ShowZoom3InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        Me.LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub HideZoom3InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        Me.LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub ShowZoom4InfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        Me.LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub HideZoom4InfoOnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        Me.LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub ShowFlagInfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        Me.lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideFlagInfoOnMouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        Me.lblInfo_bandera.Visible = False
    End Sub


    Private Sub ColorizeFormOnZoom2Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced before coloring, so each click colors the form with the index
        ' already increased.
        Call _coloreador.AumentarIndicecol()
        Call _coloreador.ColorearFormulario(Me)
    End Sub

    Private Sub OnZoom3Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click
    End Sub

End Class
