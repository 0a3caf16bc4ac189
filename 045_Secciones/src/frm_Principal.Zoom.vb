' Keeps the form's scaling in step with window resizing and wires the zoom, flag and language
' controls. ResizeBegin stores the starting size in _formWidth and _formHeight. ResizeEnd, and a
' switch to maximized, then put that stored size back and pass both the old and new sizes to
' _resizer.CambiarTamaño before storing the result as the next starting size. The zoom buttons
' hand off to _resizer and _colorizer, and each hover handler shows its info label only while the
' pointer is over the control.
Imports System.Data.OleDb
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run before ApplyResizeAdjustment, which reads these two fields as the size the user
    ''' started dragging from.
    ''' </summary>
    Private Sub SaveFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        'Todo esto es por el redimensionado de la pantalla
        _formWidth = Me.Width
        _formHeight = Me.Height
    End Sub

    Private Sub ApplyResizeAdjustment(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        ' Captures the size the user dragged to, then reverts the form to the stored size so
        ' CambiarTamaño gets the form at its old dimensions along with the target ones.
        Dim AnchoN As Double
        Dim AltoN As Double

        AnchoN = Me.Width
        AltoN = Me.Height

        Me.Width = _formWidth
        Me.Height = _formHeight
        ' The last argument is True only when the embedded integer read at 1080 is nonzero;
        ' whatever size this call leaves becomes the baseline for the next resize.
        Call _resizer.CambiarTamaño(Me, _formWidth, _formHeight, AnchoN, AltoN, EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1080) <> 0)

        'Todo esto es por el redimensionado de la pantalla
        _formWidth = Me.Width
        _formHeight = Me.Height
    End Sub


    ''' <summary>
    ''' A drag also raises Resize, but only the maximized state is handled here; it follows the same
    ''' revert-then-scale order, with the flag read at 1088.
    ''' </summary>
    Private Sub ResizeWhenMaximized(sender As Object, e As EventArgs) Handles Me.Resize
        Dim AnchoN As Double
        Dim AltoN As Double
        'Todo esto es por el redimensionado de la pantalla
        If MyBase.WindowState = Windows.Forms.FormWindowState.Maximized Then

            AnchoN = Me.Width
            AltoN = Me.Height

            Me.Width = _formWidth
            Me.Height = _formHeight
            Call _resizer.CambiarTamaño(Me, _formWidth, _formHeight, AnchoN, AltoN, EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1088) <> 0)

            'Todo esto es por el redimensionado de la pantalla
            _formWidth = Me.Width
            _formHeight = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        Call _resizer.ReducirResolucion(Me)
    End Sub

    Private Sub ShowZoom1OnMouseEnter(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub HideZoom1OnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub ShowZoom2OnMouseEnter(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub HideZoom2OnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub ShowZoom3OnMouseEnter(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub HideZoom3OnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub ShowZoom4OnMouseEnter(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub HideZoom4OnMouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub ShowFlagOnMouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideFlagOnMouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    ''' <summary>
    ''' AumentarIndicecol runs before ColorearFormulario, so each click recolours using the state
    ''' that call leaves behind.
    ''' </summary>
    Private Sub ApplyFormColoring(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        Call _colorizer.AumentarIndicecol()
        Call _colorizer.ColorearFormulario(Me)
    End Sub

    Private Sub HandleEventNoOp(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub

    ''' <summary>
    ''' Creates a new Utilidades.Idiomas and translates the form over _connection only when
    ''' _translationLanguage differs from the embedded string at 4489; otherwise nothing changes.
    ''' </summary>
    Private Sub TranslateFormIfNeeded()

        If _translationLanguage <> EmbeddedResources.EmbeddedStringReader.ReadString(4489) Then

            _languages = New Utilidades.Idiomas
            Call _languages.TraducirFormulario(_connection, Me)

        End If

    End Sub

    ''' <summary>
    ''' Disables itself first, so Frame4 is resized once per enabling, to lbIdiomas.Top minus the
    ''' embedded integer at 1144.
    ''' </summary>
    Private Sub OnLanguageTimerTick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - EmbeddedResources.EmbeddedBinaryReader.ReadInt32(1144)
    End Sub

End Class
