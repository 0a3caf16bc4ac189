' Keeps the form's contents in step with its size, passes each finished resize to
' AppState.FormResizer, and reads settings from the database. ResizeBegin records the current size
' in _baseWidth and _baseHeight. ResizeEnd, and a switch into or out of the maximised state, then
' put the form back to that base size and call CambiarTamaño with the base size and the new size.
' Afterwards they store the resulting size as the next base. The other handlers show hint labels
' on hover, change the form's colours, and read hardware and migration values.
Imports System.Data.OleDb
Imports Holders

Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

#Region "Sobrecargas"
    ''' <summary>
    ''' The size is captured before a drag starts, because ResizeEnd needs the size the drag started
    ''' from.
    ''' </summary>
    Private Sub StoreFormSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub

    ''' <summary>
    ''' Example: a base of 800x600 dragged to 1000x750 sends 800, 600, 1000, 750 to CambiarTamaño.
    ''' </summary>
    Private Sub ApplyStoredFormSize(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim ancho As Double
        Dim algo As Double
        ancho = Me.Width
        algo = Me.Height
        ' The form is set back to the base size first, so CambiarTamaño starts from the size that
        ' the base values describe.
        Me.Width = CInt(_baseWidth)
        Me.Height = CInt(_baseHeight)
        AppState.FormResizer.CambiarTamaño(Me, _baseWidth, _baseHeight, ancho, algo, False)
        ' Whatever size CambiarTamaño leaves becomes the base for the next resize.
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub
    ''' <summary>
    ''' Holds the window state from the previous Resize event, so a restore from maximised can be
    ''' detected.
    ''' </summary>
    Private _previousWindowState As FormWindowState = FormWindowState.Normal
    Private Sub ResizeOnWindowStateChange(sender As Object, e As EventArgs) Handles Me.Resize
        ' Only maximising and restoring from maximised are handled here. Ordinary drags are handled at ResizeEnd.
        Dim previousState As FormWindowState = _previousWindowState
        ' This is updated on every Resize event, including plain drags, so previousState always
        ' means the state at the last event.
        _previousWindowState = Me.WindowState
        ' Normal to Maximized and Maximized to Normal pass. Normal to Normal and Minimized to
        ' Normal do not.
        If Me.WindowState = FormWindowState.Maximized OrElse (Me.WindowState = FormWindowState.Normal AndAlso previousState = FormWindowState.Maximized) Then
            Dim ancho As Double
            Dim algo As Double
            ancho = Me.Width
            algo = Me.Height
            Me.Width = CInt(_baseWidth)
            Me.Height = CInt(_baseHeight)
            AppState.FormResizer.CambiarTamaño(Me, _baseWidth, _baseHeight, ancho, algo, False)

            _baseWidth = Me.Width
            _baseHeight = Me.Height
        End If
    End Sub

    Private Sub ReduceResolutionOnZoom1Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' From maximised, ResizeOnWindowStateChange scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else AppState.FormResizer.ReducirResolucion(Me)
    End Sub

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

    Private Sub ShowBanderaInfoOnMouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideBanderaInfoOnMouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

#End Region

    ''' <summary>
    ''' The colour index is advanced before colouring, so each click applies the next colour.
    ''' </summary>
    Private Sub ColorizeFormOnZoom2Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        _colorizer.AumentarIndicecol()
        _colorizer.ColorearFormulario(Me)
    End Sub

    Private Sub OnZoom3Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub
    ''' <summary>
    ''' Reads the first row of ZV_ELEMENTIF from PuntoVenta.mdb in the startup folder and returns
    ''' its DST and CPU values through the ByRef parameters. It opens its own connection and does
    ''' not use one from the caller.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both values are cleared first, so an empty table leaves the caller with empty strings.
        disco = ""
        procesador = ""

        Dim RutaBBDD = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\PuntoVenta.mdb"
        Dim CN As New OleDbConnection(RutaBBDD)
        ' Open is outside the Try, so if it throws, Finally never runs.
        CN.Open()
        Try
            Dim CB As New Utilidades.ConexionBD(CN)
            Dim DT As DataTableReader = CB.ConsultaBD_DataTableReader("SELECT * FROM ZV_ELEMENTIF")
            If DT.Read Then
                disco = DT.Item("DST")
                procesador = DT.Item("CPU")
            End If
        Finally
            CN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the caller's connection. The flags are reset first, so an empty ZV_MIGRACION table
    ''' leaves migracion False and id_migracion empty.
    ''' </summary>
    Public Sub CargarDatosMigracion(bd As Utilidades.ConexionBD)
        AppState.id_migracion = ""
        AppState.migracion = False
        Dim DT As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM ZV_MIGRACION")
        If DT.Read Then
            If IsDBNull(DT.Item("ID")) Then
                AppState.migracion = True
                AppState.id_migracion = ""
            Else
                ' For a non-null ID, only an empty string, "MI" or "SU" sets migracion True. Any
                ' other value leaves the reset values in place.
                If DT.Item("ID") = "" Then
                    AppState.migracion = True
                    AppState.id_migracion = ""
                End If
                If DT.Item("ID") = "MI" Then
                    AppState.migracion = True
                    AppState.id_migracion = DT.Item("ID")
                End If
                If DT.Item("ID") = "SU" Then
                    AppState.migracion = True
                    AppState.id_migracion = DT.Item("ID")
                End If
            End If

        End If
    End Sub


End Class
