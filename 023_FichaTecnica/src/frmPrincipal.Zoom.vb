' Keeps the main form's contents scaled to its window size, lets the user cycle colour schemes,
' and reads disk and processor type from an Access database. Manual drags are measured between
' ResizeBegin and ResizeEnd, and maximize or restore is caught in Resize. Both paths put the form
' back to the stored size and pass old and new dimensions to redimens.CambiarTamaño. AnchoAnterior
' and AltoAnterior are shared by all three handlers and must hold the last scaled size before each
' rescale.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub frmPrincipal_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ' Saves the size at the start of a drag so ResizeEnd can compare it with the final size.
        AnchoAnterior = Me.Width
        AltoAnterior = Me.Height
    End Sub

    Private Sub frmPrincipal_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim AnchoNuevo As Double = Me.Width
        Dim AltoNuevo As Double = Me.Height
        ' The form goes back to its old size before the call, so CambiarTamaño gets the form at
        ' the old dimensions together with the new target.
        Me.Width = CInt(AnchoAnterior)
        Me.Height = CInt(AltoAnterior)
        redimens.CambiarTamaño(Me, AnchoAnterior, AltoAnterior, AnchoNuevo, AltoNuevo, True)
        ' The saved size is read back from the form, not from AnchoNuevo, so whatever size the
        ' call leaves becomes the starting point for the next resize.
        AnchoAnterior = Me.Width
        AltoAnterior = Me.Height
    End Sub

    Private EstadoAnterior As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Maximizing, and restoring from maximized, do not raise ResizeBegin or ResizeEnd, so those
    ''' cases are handled here with the same steps, using the last saved size as the old dimensions.
    ''' </summary>
    Private Sub frmPrincipal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Restaurada is computed before EstadoAnterior is overwritten, because that is the only
        ' point where the earlier state is still known.
        Dim Restaurada As Boolean = WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        ' A minimized state is never saved, so EstadoAnterior always holds the last Normal or
        ' Maximized state.
        If WindowState <> FormWindowState.Minimized Then EstadoAnterior = WindowState
        If WindowState = FormWindowState.Maximized OrElse Restaurada Then
            Dim AnchoNuevo As Double = Me.Width
            Dim AltoNuevo As Double = Me.Height
            Me.Width = CInt(AnchoAnterior)
            Me.Height = CInt(AltoAnterior)
            redimens.CambiarTamaño(Me, AnchoAnterior, AltoAnterior, AnchoNuevo, AltoNuevo, True)
            AnchoAnterior = Me.Width
            AltoAnterior = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ' From maximized, frmPrincipal_Resize scales the contents back on the restore; ReducirResolucion would scale them twice.
        If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal Else redimens.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' Each MouseMove and MouseLeave pair shows a help label while the pointer is over its control
    ''' and hides it when the pointer leaves.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.Click
    End Sub

    Private Sub Bandera_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced before the colours are painted, so each click moves the form to
        ' the next colour set.
        Colores.AumentarIndicecol()
        Colores.ColorearFormulario(Me)
        AplicarColores()
    End Sub

    Private Sub fr_Zoom3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click
    End Sub

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' The outputs are cleared first, so the caller gets empty strings when the query returns
        ' no row.
        disco = ""
        procesador = ""

        Dim ConectarAccess As String = conConexionAccess & Application.StartupPath & conBaseDatosAccess
        Dim ConexionActiva As OleDb.OleDbConnection
        ConexionActiva = New OleDb.OleDbConnection(ConectarAccess)
        ConexionActiva.Open()

        Dim Rs As DataTableReader = Nothing
        Try
            Dim bd As New Utilidades.ConexionBD(ConexionActiva)
            Rs = bd.ConsultaBD_DataTableReader(sblTipoDisco_Procesador)

            ' Only the first row is read. Assigning the fields straight to String relies on Option
            ' Strict Off.
            If Rs.Read Then
                disco = Rs(STblDisco)
                procesador = Rs(STblProcesador)
            End If
        Finally
            ' Rs stays Nothing if the query throws, so the check keeps the Finally block from
            ' failing before it closes the connection.
            If Rs IsNot Nothing Then Rs.Close()
            ConexionActiva.Close()
        End Try
    End Sub

#Region "ELEMENTOS VISUALES CREADOS EN DISEÑO"
    Private Sub tmrIdiomas_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrIdiomas.Tick
        ' The timer switches itself off on its first tick, so it acts as a one-shot delay and
        ' Frame4's height is set only once.
        tmrIdiomas.Enabled = False
        ' Sets Frame4's height to end 100 units above the top of lbIdiomas.
        Frame4.Height = lbIdiomas.Top - 100
    End Sub

#End Region

End Class
