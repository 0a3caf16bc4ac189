' Keeps the form's navigation controls and its scaling in step with shared helpers in
' Core.AppState. Clicking fr_Zoom1 lowers the resolution through the Resizer, and clicking
' fr_Zoom2 advances the Colorizer index and repaints the form. Mouse move and leave on each zoom
' control and on Bandera show or hide a matching info label. Resizing works through _lastWidth and
' _lastHeight: ResizeBegin records the starting size, and ResizeEnd or a Resize in a particular
' window state hands the old and new sizes to Resizer.CambiarTamaño.
Option Strict Off
Option Explicit On

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

#Region "navegar"
#Region "zoom"
    Private Sub OnReduceResolution(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        Call Core.AppState.Resizer.ReducirResolucion(Me)
    End Sub


    Private Sub OnZoom1MouseUpdate(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' The label's visibility comes from an Int32 read from embedded resources at a fixed
        ' offset, and any nonzero value shows it; every move and leave handler reads its own
        ' offset, so leaving a control need not undo what moving over it did.
        LblInfo_Zoom1.Visible = Core.EmbeddedResourceReader.ReadInt32(12756) <> 0
    End Sub

    Private Sub OnZoom1Update(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = Core.EmbeddedResourceReader.ReadInt32(12760) <> 0
    End Sub


    Private Sub OnZoom2MouseUpdate(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = Core.EmbeddedResourceReader.ReadInt32(12764) <> 0
    End Sub

    Private Sub OnZoom2Update(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = Core.EmbeddedResourceReader.ReadInt32(12768) <> 0
    End Sub

    Private Sub OnZoom3MouseUpdate(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = Core.EmbeddedResourceReader.ReadInt32(12772) <> 0
    End Sub

    Private Sub OnZoom3Update(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = Core.EmbeddedResourceReader.ReadInt32(12776) <> 0
    End Sub

    Private Sub OnZoom4MouseUpdate(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = Core.EmbeddedResourceReader.ReadInt32(12780) <> 0
    End Sub

    Private Sub OnZoom4Update(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = Core.EmbeddedResourceReader.ReadInt32(12784) <> 0
    End Sub


    Private Sub fr_Zoom4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom4.Click
    End Sub

#End Region

#Region "Bandera"
    Private Sub OnBanderaMouseUpdate(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = Core.EmbeddedResourceReader.ReadInt32(12788) <> 0
    End Sub

    Private Sub OnBanderaUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = Core.EmbeddedResourceReader.ReadInt32(12792) <> 0

    End Sub

    Private Sub OnIncreaseColumnAndColorize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced before ColorearFormulario so the repaint already uses the new
        ' index.
        Call Core.AppState.Colorizer.AumentarIndicecol()
        Call Core.AppState.Colorizer.ColorearFormulario(Me)

    End Sub

    Private Sub fr_Zoom3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click

    End Sub
#End Region


    Private Sub OnRememberSize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        ' These fields must hold the size from before the drag, because OnResizeForm and
        ' OnWindowStateResize read them as the old size.
        _lastWidth = Me.Width
        _lastHeight = Me.Height
    End Sub

    Private Sub OnResizeForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Dim x As Double
        Dim y As Double

        x = Me.Width
        y = Me.Height

        ' The form goes back to its old size, and the dragged size travels only in x and y, so
        ' CambiarTamaño decides the final size from both.
        Me.Width = CInt(_lastWidth)
        Me.Height = CInt(_lastHeight)

        Call Core.AppState.Resizer.CambiarTamaño(Me, _lastWidth, _lastHeight, x, y, Core.EmbeddedResourceReader.ReadInt32(12796) <> 0)

        ' The size that CambiarTamaño left becomes the baseline for the next resize.
        _lastWidth = Me.Width
        _lastHeight = Me.Height

    End Sub

#End Region
#Region "Resize"
    Private Sub OnWindowStateResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' WindowState is compared as an integer with a value read from resources; any other state
        ' skips the rescale and leaves the stored size untouched.
        If CInt(WindowState) = Core.EmbeddedResourceReader.ReadInt32(12800) Then

            Dim x As Double
            Dim y As Double
            x = Me.Width
            y = Me.Height

            Me.Width = CInt(_lastWidth)
            Me.Height = CInt(_lastHeight)


            Call Core.AppState.Resizer.CambiarTamaño(Me, _lastWidth, _lastHeight, x, y, Core.EmbeddedResourceReader.ReadInt32(12804) <> 0)

            _lastWidth = Me.Width
            _lastHeight = Me.Height
        End If

    End Sub
#End Region

End Class
