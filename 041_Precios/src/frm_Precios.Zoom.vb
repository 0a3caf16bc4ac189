' Keeps the form's contents scaled to its window and drives the zoom-strip buttons. ResizeBegin
' records the window size in _formWidth and _formHeight as a baseline. ResizeEnd, and Resize while
' maximizing or restoring, snap the window back to that baseline and pass the baseline and the new
' size to _resizer.CambiarTamaño. Whatever size that call leaves becomes the next baseline. The
' fr_Zoom buttons reduce resolution or cycle the color theme, and each hovered button shows its
' info label.
Imports Utilidades
Imports PanelTactil
Imports LocucionVoz
Imports ConfRegional
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Avisos
Imports EmbeddedResources

Partial Public Class frm_Precios
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Stores the current width in _formWidth and the height in _formHeight: the form size that
    ''' ResizeForm and ResizeWhenMaximized use as the baseline.
    ''' </summary>
    Private Sub RememberFormSize(sender As System.Object, e As System.EventArgs) Handles Me.ResizeBegin
        _formWidth = Me.Width
        _formHeight = Me.Height

    End Sub
    ''' <summary>
    ''' The drag has already set the new size, so it is read as the target first. The window is then
    ''' put back to the baseline, so CambiarTamaño scales from baseline to target. Its last argument
    ''' is True when NumericConstants.ReadInt32(616) is nonzero.
    ''' </summary>
    Private Sub ResizeForm(sender As System.Object, e As System.EventArgs) Handles Me.ResizeEnd


        Dim anteriorAncho As Double = Me.Width
        Dim anteriorAlto As Double = Me.Height
        Me.Width = _formWidth
        Me.Height = _formHeight
        _resizer.CambiarTamaño(Me, _formWidth, _formHeight, anteriorAncho, anteriorAlto, NumericConstants.ReadInt32(616) <> 0)
        ' Read back after the call, so the next resize starts from the size CambiarTamaño actually
        ' left.
        _formWidth = Me.Width
        _formHeight = Me.Height
    End Sub
    ''' <summary>
    ''' The last WindowState seen by the Resize handler, so a restore from Maximized can be told
    ''' apart from other resizes in Normal state.
    ''' </summary>
    Private _previousWindowState As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Same rescale as ResizeForm, but only while maximized or on the restore from maximized. In any
    ''' other window state the stored baseline is left unchanged.
    ''' </summary>
    Private Sub ResizeWhenMaximized(sender As System.Object, e As System.EventArgs) Handles Me.Resize

        ' The old state is captured before the field is overwritten. The field is updated on every
        ' Resize, even when no rescale follows.
        Dim previousState As FormWindowState = _previousWindowState
        _previousWindowState = Me.WindowState
        ' Normal to Maximized rescales, and Maximized to Normal rescales. Minimized to Normal and
        ' plain Normal resizes fall through, because ResizeForm covers drags.
        If Me.WindowState = FormWindowState.Maximized OrElse (Me.WindowState = FormWindowState.Normal AndAlso previousState = FormWindowState.Maximized) Then
            Dim anteriorAncho As Double = Me.Width
            Dim anteriorAlto As Double = Me.Height
            Me.Width = _formWidth
            Me.Height = _formHeight
            _resizer.CambiarTamaño(Me, _formWidth, _formHeight, anteriorAncho, anteriorAlto, NumericConstants.ReadInt32(624) <> 0)
            _formWidth = Me.Width
            _formHeight = Me.Height
        End If
    End Sub
    Private Sub ReduceResolution(sender As System.Object, e As System.EventArgs) Handles fr_Zoom1.Click
        ' From maximized, ResizeWhenMaximized scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else _resizer.ReducirResolucion(Me)

    End Sub

#Region "Botones Pulsar Zoom"

    ''' <summary>
    ''' Each button's info label is shown on MouseMove and hidden on MouseLeave. MouseMove repeats
    ''' while the pointer moves, but setting Visible again has no further effect.
    ''' </summary>
    Private Sub ShowZoom1InfoOnHover(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub
    Private Sub HideZoom1InfoOnLeave(sender As System.Object, e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub ShowZoom2InfoOnHover(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub
    Private Sub HideZoom2InfoOnLeave(sender As System.Object, e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub ShowZoom3InfoOnHover(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub
    Private Sub HideZoom3InfoOnLeave(sender As System.Object, e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub
    Private Sub ShowZoom4InfoOnHover(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub
    Private Sub HideZoom4InfoOnLeave(sender As System.Object, e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub OnZoom4Click(sender As System.Object, e As System.EventArgs) Handles fr_Zoom4.Click

    End Sub
#End Region

#Region "Botones Bandera"

    Private Sub HideFlagInfoOnLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub ShowFlagInfoOnHover(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub
#End Region


    ''' <summary>
    ''' The color index is advanced before recoloring, so each click shows the next theme rather
    ''' than reapplying the current one.
    ''' </summary>
    Private Sub ApplyColorTheme(sender As System.Object, e As System.EventArgs) Handles fr_Zoom2.Click
        _colorizer.AumentarIndicecol()
        _colorizer.ColorearFormulario(Me)
    End Sub


#Region "Idiomas"
    Private Sub OnZoom3Click(sender As System.Object, e As System.EventArgs) Handles fr_Zoom3.Click
    End Sub

    ''' <summary>
    ''' The timer fires once because it disables itself on its first tick. The height is then
    ''' derived from the label, so a label at Top 200 gives Frame4 a height of 195.
    ''' </summary>
    Private Sub OnLanguageTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 5
    End Sub

#End Region


#Region "Declaraciones"
#End Region


End Class 'End de la Clase
