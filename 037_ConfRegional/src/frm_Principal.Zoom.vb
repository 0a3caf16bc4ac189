' Rescales the form's contents when the window is resized, maximized or restored, and wires the
' zoom, theme and flag buttons to their hover labels and actions. _originalWidth and
' _originalHeight hold the size the contents were last scaled to; each scaling path puts the form
' back to that size, passes the old and new sizes to _resizer.CambiarTamaño, and then stores the
' resulting size as the new baseline. The file also applies a stored language from the
' Datos_General table and reads the first Activacion row from a separate Access database.
Imports System.Data.OleDb
Imports Utilidades
Imports Microsoft.Win32
Imports System.Threading


Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Formulario"


    ''' <summary>
    ''' Dragging starts here, so the size captured now is the "from" size for the ResizeEnd handler
    ''' below.
    ''' </summary>
    Private Sub RememberFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        _originalWidth = Me.Width
        _originalHeight = Me.Height
    End Sub

    Private Sub ScaleFormOnResize(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim intPantallaWidth As Double
        Dim intPantallaHeight As Double

        ' The dragged size is saved before the form is snapped back, because it becomes the target
        ' size passed to CambiarTamaño.
        intPantallaWidth = Me.Width
        intPantallaHeight = Me.Height

        ' Returning to the old size first lets CambiarTamaño scale from old to new, for example
        ' from 800x600 to 1000x750.
        Me.Width = _originalWidth
        Me.Height = _originalHeight

        'Redimensionar Formulario
        _resizer.CambiarTamaño(Me, _originalWidth, _originalHeight, intPantallaWidth, intPantallaHeight, True)

        ' The size after scaling is read back, so the next resize starts from what CambiarTamaño
        ' actually produced.
        _originalWidth = Me.Width
        _originalHeight = Me.Height
    End Sub

    ''' <summary>
    ''' Starts as Normal, so the first Resize event is never taken as a restore from maximized.
    ''' </summary>
    Private _previousWindowState As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' Maximizing does not raise ResizeEnd, so the maximized state is scaled here, with the same
    ''' restore-then-scale steps as a drag. Restoring from maximized raises no ResizeEnd either, so it
    ''' is scaled here too.
    ''' </summary>
    Private Sub ScaleMaximizedForm(sender As Object, e As EventArgs) Handles Me.Resize
        Dim previousState As FormWindowState = _previousWindowState
        ' The stored state is updated before the test, so each Resize event compares against the
        ' state seen on the previous event.
        _previousWindowState = Me.WindowState
        ' Scaling runs only on entering Maximized or on going from Maximized to Normal; other
        ' Resize events, such as those during a drag, are left to ResizeEnd.
        If Me.WindowState = FormWindowState.Maximized OrElse (Me.WindowState = FormWindowState.Normal AndAlso previousState = FormWindowState.Maximized) Then
            Dim intPantallaWidth As Double
            Dim intPantallaHeight As Double

            intPantallaWidth = Me.Width
            intPantallaHeight = Me.Height

            Me.Width = _originalWidth
            Me.Height = _originalHeight

            _resizer.CambiarTamaño(Me, _originalWidth, _originalHeight, intPantallaWidth, intPantallaHeight, True)

            _originalWidth = Me.Width
            _originalHeight = Me.Height
        End If
    End Sub

#End Region

#Region "Menu de Botones"

    Private Sub ApplyReducedResolution(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' From maximized, ScaleMaximizedForm scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else _resizer.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' Each button shows its info label while the pointer moves over it and hides it on leave, so
    ''' only the hovered button's label stays visible.
    ''' </summary>
    Private Sub ShowZoom1Info(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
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

    Private Sub HandleZoom4Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click
    End Sub
    Private Sub ShowFlagInfo(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideFlagInfo(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub ApplyNextColorTheme(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The colour index is advanced before colouring, so each click applies the next theme
        ' rather than the current one.
        _colorizer.AumentarIndicecol()
        _colorizer.ColorearFormulario(Me)
    End Sub

    Private Sub HandleZoom3Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub

#End Region

#Region "Idiomas"
    Private Sub LoadLanguageFromDatabase()

        Dim cBDD As ConexionBD = New ConexionBD(_mainConnection)

        'Establecer el valor por defecto
        _languageCode = "About"

        Dim dr As OleDbDataReader = cBDD.ConsultaBD("Select * From Datos_General")

        If (dr.Read = True) Then
            _languageCode = IIf(IsDBNull(dr("Idioma_Act")), "About", dr("Idioma_Act"))
        End If
        dr.Close()

        ' Translation runs only when a stored language code replaced the marker.
        If Not (_languageCode = "About") Then
            'Establecer el Idioma
            _languageSettings = New Idiomas()
            _languageSettings.TraducirFormulario(_mainConnection, Me)
        End If
    End Sub

    Private Sub OnLanguageTimerTick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' Disabling first makes the tick one-shot, so the height is set once each time the timer
        ' is enabled.
        tmrIdiomas.Enabled = False
        ' Frame4's bottom edge ends one pixel above the language list.
        Frame4.Height = lbIdiomas.Top - 1
    End Sub
#End Region

#Region "Otras Funciones"

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' The outputs are cleared first, so the caller gets empty strings when Activacion has no
        ' rows.
        disco = ""
        procesador = ""
        Dim conf As ConexionBD
        Dim cadena_conex As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Utilidades\BD\Conf_PTactil.accdb"
        Dim cn As OleDbConnection = New OleDbConnection(cadena_conex)
        cn.Open()
        Try

            conf = New ConexionBD(cn)
            Dim dr As OleDbDataReader = conf.ConsultaBD("SELECT * FROM Activacion")

            If dr.Read Then
                disco = dr("Unidad")
                procesador = dr("PC")
            End If

        Finally
            ' The Finally block closes the connection even if the query or a field read throws; a
            ' failure in cn.Open happens before the Try and is not covered.
            cn.Close()
        End Try
    End Sub
#End Region

End Class
