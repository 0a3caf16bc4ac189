' Code-behind for the clinical history form: it rescales the form's controls on resize, shows
' hover tips for the zoom and flag buttons, cycles form colours, translates the form, and reads
' disk and processor settings from a local database. The three resize handlers share
' _anchoFormulario and _altoFormulario. ResizeBegin stores the size before a drag. ResizeEnd and
' Resize (when maximized) read the new size, put the form back to the stored size, pass both sizes
' to _resizer, and then store the resulting size for the next change.
Imports Buscar.ClaseBuscar
Imports FichaTecnica
Imports HistorialClinico
Imports Clientes.clases
Imports Utilidades
Imports Avisos
Imports App.Reports
Imports Idiomas = Utilidades.Idiomas
Imports ConexionBD = Utilidades.ConexionBD


Partial Public Class frmHistorial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs before the drag, so the fields hold the size that ApplyRememberedSize treats as the old
    ''' size.
    ''' </summary>
    Private Sub RememberFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        _anchoFormulario = MyBase.Width
        _altoFormulario = MyBase.Height
    End Sub
    Private Sub ApplyRememberedSize(sender As Object, e As EventArgs) Handles Me.ResizeEnd


        ' The dragged-to size is captured before the form is set back, because both sizes go to
        ' CambiarTamaño.
        Dim anchoActual As Double = MyBase.Width
        Dim altoActual As Double = MyBase.Height

        Me.Width = CInt(_anchoFormulario)
        Me.Height = CInt(_altoFormulario)

        'cambio el tamaño de todos los controles del formulario
        _resizer.CambiarTamaño(Me, _anchoFormulario, _altoFormulario, anchoActual, altoActual, IntConstants.GetValue(5068) <> 0)


        ' Re-recording the size makes the next resize start from whatever size _resizer left the
        ' form at.
        _anchoFormulario = MyBase.Width
        _altoFormulario = MyBase.Height
    End Sub
    Private Sub ResizeOnWindowStateChange(sender As Object, e As EventArgs) Handles Me.Resize
        ' Only maximizing is handled here. Other size changes go through the ResizeBegin/ResizeEnd
        ' pair, and the fields still hold the last recorded size.
        If Me.WindowState <> FormWindowState.Maximized Then
            Exit Sub
        End If

        Dim anchoActual As Double = MyBase.Width
        Dim altoActual As Double = MyBase.Height

        Me.Width = CInt(_anchoFormulario)
        Me.Height = CInt(_altoFormulario)

        'cambio el tamaño de todos los controles del formulario
        _resizer.CambiarTamaño(Me, _anchoFormulario, _altoFormulario, anchoActual, altoActual, IntConstants.GetValue(5076) <> 0)

        Me._anchoFormulario = MyBase.Width
        Me._altoFormulario = MyBase.Height
    End Sub

#Region "Botones de zoom"
    Private Sub OnZoom1Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        _resizer.ReducirResolucion(Me)
    End Sub
    ''' <summary>
    ''' Each zoom and flag button shows its info label while the mouse moves over it and hides it on
    ''' leave.
    ''' </summary>
    Private Sub OnZoom1MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.visible=True
    End Sub
    Private Sub OnZoom1MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.visible=false
    End Sub
    Private Sub OnZoom2MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.visible=true
    End Sub
    Private Sub OnZoom2MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.visible=false

    End Sub
    Private Sub OnZoom3MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.visible=True
    End Sub
    Private Sub OnZoom3MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.visible=false
    End Sub
    Private Sub OnZoom4MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.visible=true
    End Sub
    Private Sub OnZoom4MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.visible=false
    End Sub
    Private Sub OnZoom4Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click

    End Sub

#End Region

#Region "Botones bandera"
    Private Sub OnBanderaMouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.visible=true
    End Sub
    Private Sub OnBanderaMouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.visible=false
    End Sub

#End Region

    Private Sub OnZoom2Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The colour index is advanced first, so the repaint uses the next colour scheme.
        _colorizer.AumentarIndicecol()
        _colorizer.ColorearFormulario(Me)
    End Sub
    Private Sub OnZoom3Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub

    Private Sub TranslateFormIfNeeded()
        ' Translation runs only when _cadenaSistema differs from that table string, and a new
        ' Idiomas is created on each call.
        If _cadenaSistema <> StringTable.GetString(351) Then
            _languages = New Idiomas()
            _languages.TraducirFormulario(_connection, Me)
        End If
    End Sub

    Private Sub OnLanguageTimerTick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' Disabling the timer first makes the height adjustment run once per enable.
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - IntConstants.GetValue(5132)
    End Sub

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' The outputs are cleared first, so callers get empty strings when HC_Opciones has no
        ' rows.
        disco = ""
        procesador = ""

        ' The database path is built from Application.StartupPath, so the file is found relative
        ' to the application folder.
        Dim sConexion As String = StringTable.GetString(197) & Application.StartupPath & StringTable.GetString(290)
        Dim conn As New OleDb.OleDbConnection(sConexion)
        conn.Open()
        Try

        Dim con As New ConexionBD(conn)
        Dim sSQL As String = "SELECT * FROM HC_Opciones"
        Dim dtr As DataTableReader = con.ConsultaBD_DataTableReader(sSQL)
        ' Only the first row is read.
        If dtr.Read Then
            disco = CStr(dtr.Item("Disco"))
            procesador = CStr(dtr.Item("Procesador"))
        End If
        Finally
            ' The connection is closed even if the query throws. Open sits before the Try, so a
            ' failed open leaves nothing to close.
            conn.Close()
        End Try
    End Sub

End Class
