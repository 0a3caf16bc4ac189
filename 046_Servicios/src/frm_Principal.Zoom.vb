Imports Utilidades
Imports System.Data.OleDb

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The size at the start of a drag is kept so ResizeEnd can rescale from it.
    ''' </summary>
    Private Sub SaveFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        ' Iniciamos el proceso de redimension, obtenemos el alto y ancho inicial del formulario
        _formWidth = Me.Width
        _formHeight = Me.Height

    End Sub
    ''' <summary>
    ''' The dragged size is captured, then the form is set back to the size saved at ResizeBegin
    ''' before CambiarTamaño is called, so it receives the old size in _formWidth/_formHeight and
    ''' the new size in OriginalWidth/OriginalHeight.
    ''' </summary>
    Private Sub ResizeFormToSavedSize(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        Dim OriginalWidth, OriginalHeight As Double

        ' Capturamos la nueva anchura y altura
        OriginalWidth = Me.Width
        OriginalHeight = Me.Height

        ' Restauramos la anchura y altura original
        Me.Width = _formWidth
        Me.Height = _formHeight

        ' Redimensionamos el formulario
        _formResizer.CambiarTamaño(Me, _formWidth, _formHeight, OriginalWidth, OriginalHeight, True)
        ''Lineas para poder cambiar en tiempo de ejecución
        _formWidth = Me.Width
        _formHeight = Me.Height

    End Sub

    Private _previousWindowState As FormWindowState = FormWindowState.Normal

    Private Sub ResizeWhenWindowStateMatches(sender As Object, e As EventArgs) Handles Me.Resize
        Dim OriginalWidth, OriginalHeight As Double
        ' Only maximizing and the restore from maximized are rescaled here; every other Resize
        ' event, including those during a drag, passes through, and drags are handled at ResizeEnd.
        Dim previousState As FormWindowState = _previousWindowState
        _previousWindowState = Me.WindowState
        If Me.WindowState = FormWindowState.Maximized OrElse (Me.WindowState = FormWindowState.Normal AndAlso previousState = FormWindowState.Maximized) Then
            OriginalWidth = Me.Width
            OriginalHeight = Me.Height

            ' Restauramos la anchura y altura original
            Me.Width = _formWidth
            Me.Height = _formHeight

            ' Redimensionamos el formulario
            _formResizer.CambiarTamaño(Me, _formWidth, _formHeight, OriginalWidth, OriginalHeight, True)

            ''Lineas para poder cambiar en tiempo de ejecución
            _formWidth = Me.Width
            _formHeight = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' From maximized, ResizeWhenWindowStateMatches scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else _formResizer.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' MouseMove shows the hint on every move and MouseLeave hides it, so it is visible only while
    ''' the pointer is over fr_Zoom1.
    ''' </summary>
    Private Sub ShowZoom1Info(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub HideZoom1Info(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub ShowZoom2Info(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub HideZoom2Info(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub ShowZoom3Info(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub HideZoom3Info(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub ShowZoom4Info(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub HideZoom4Info(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click
    End Sub


    Private Sub ShowBanderaInfo(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideBanderaInfo(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click

        ' The index is advanced before colouring, so each click shows the next scheme instead of
        ' repainting the current one.
        _colorizer.AumentarIndicecol()
        _colorizer.ColorearFormulario(Me)

    End Sub

    Private Sub NoOpClickHandler(sender As Object, e As EventArgs) Handles fr_Zoom3.Click
    End Sub

    Private Sub ApplyTranslationIfNeeded()

        ' _isEditing2 stays True while TraducirFormulario runs, so a call made during translation
        ' skips it. And evaluates both conditions; translation runs only when _sectionCode equals
        ' the configured "Idioma".
        If (_sectionCode = _config.Configuraciones("Idioma")) And _isEditing2 = False Then

            _isEditing2 = True
            ' A new Idiomas is created on every translation.
            _languages = New Idiomas()
            _languages.TraducirFormulario(_oleDbConnection, Me)
            _isEditing2 = False

        End If


    End Sub

    Private Sub OnTranslationTimerTick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' Disabling the timer first makes this tick run once until the timer is enabled again.
        tmrIdiomas.Enabled = False
        ' Frame4 ends 5 pixels above lbIdiomas, e.g. lbIdiomas.Top = 200 gives Frame4.Height =
        ' 195.
        Frame4.Height = Me.lbIdiomas.Top - 5


    End Sub

End Class
