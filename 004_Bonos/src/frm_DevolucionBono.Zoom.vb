' Keeps the form's proportions when it is resized and shows hover labels and theme or resolution
' actions for the zoom controls. ResizeBegin stores the current size in _baseWidth/_baseHeight.
' ResizeEnd, and Resize while the window is Normal, read the new size, put the form back to the
' stored size, and pass both sizes to FormLayout.CambiarTamaño. They then store the resulting size
' as the next baseline. Each zoom control and Bandera shows its info label while the pointer is
' over it and hides it on leave.
Imports Utilidades

Partial Public Class frm_DevolucionBono
    Inherits System.Windows.Forms.Form

#Region "Resize del formulario"
    ''' <summary>
    ''' Records the size before the drag starts, so AdjustFormSize knows where the user began.
    ''' </summary>
    Private Sub SaveFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub

    Private Sub AdjustFormSize(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim Factual, Cactual As Double
        Factual = Me.Width
        Cactual = Me.Height
        ' The form is put back to its base size before the call, so CambiarTamaño gets the form at
        ' the old size plus the target size; dragging 800x600 to 1000x750 passes 800, 600, 1000,
        ' 750.
        Me.Width = _baseWidth
        Me.Height = _baseHeight
        ' The last argument is True only when gKGlobal_NoRedimensionar equals 1.
        App.AppServices.FormLayout.CambiarTamaño(Me, _baseWidth, _baseHeight, Factual, Cactual, (gKGlobal_NoRedimensionar = 1))
        ' Re-reads the size CambiarTamaño left, so the next resize is measured from it.
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub

    Private Sub AdjustSizeOnStateChange(sender As Object, e As EventArgs) Handles Me.Resize
        Dim Factual, Cactual As Double
        ' 0 is FormWindowState.Normal, so this handler does nothing while the form is minimized or
        ' maximized.
        If Me.WindowState = 0 Then
            Factual = Me.Width
            Cactual = Me.Height
            Me.Width = _baseWidth
            Me.Height = _baseHeight
            App.AppServices.FormLayout.CambiarTamaño(Me, _baseWidth, _baseHeight, Factual, Cactual, (gKGlobal_NoRedimensionar = 1))
            _baseWidth = Me.Width
            _baseHeight = Me.Height
        End If
    End Sub

    Private Sub ApplyReducedResolution(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        App.AppServices.FormLayout.ReducirResolucion(Me)
    End Sub
#End Region
#Region "Movimiento del sistema de Zoom"
    Private Sub OnZoom1MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub
    Private Sub OnZoom1MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

#End Region

    Private Sub OnZoom2MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub OnZoom2MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub OnZoom3MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub OnZoom3MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub OnZoom4MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub OnZoom4MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub OnBanderaMouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub
    Private Sub OnBanderaMouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

#Region "Zoom texto de los botones"
    Private Sub OnZoom2Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced before recoloring, so the form is painted with the new colour set.
        _colorTheme.AumentarIndicecol()
        _colorTheme.ColorearFormulario(Me)
    End Sub

    Private Sub OnZoom3Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub
#End Region

End Class
