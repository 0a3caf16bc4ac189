' Keeps the main form's scaling under control when it is resized, loads the configured language
' and translates the form, and drives the zoom, colour and flag buttons. Resize handling shares
' _originalWidth/_originalHeight and the _redimensionando flag: ResizeBegin records the size, and
' ResizeEnd or a non-drag Resize restores that size before handing old and new sizes to _resizer.
' Each hover handler shows its info label on MouseMove and hides it on MouseLeave.
Imports System.Data.OleDb
Imports System.Threading
Imports utilidades.funciones

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' True while a drag resize is in progress or while a handler is itself changing Width/Height,
    ''' so Resize does not run its own logic then.
    ''' </summary>
    Private _redimensionando As Boolean
    Private Sub frm_Principal_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        _redimensionando = True
        _originalWidth = Me.Width
        _originalHeight = Me.Height
    End Sub
    Private Sub frm_Principal_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Dim AnchoAnterior As Double = Me.Width
        Dim AltoAnterior As Double = Me.Height
        ' Snaps the form back to the size recorded at ResizeBegin, then passes both the recorded
        ' size and the dragged size to the resizer; whatever size results becomes the new
        ' baseline.
        Me.Width = CInt(_originalWidth)
        Me.Height = CInt(_originalHeight)
        _resizer.CambiarTamaño(Me, _originalWidth, _originalHeight, AnchoAnterior, AltoAnterior, True)
        _originalWidth = Me.Width
        _originalHeight = Me.Height
        _redimensionando = False

    End Sub
    Private Sub frm_Principal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Only reacts in Normal state and outside a drag, so maximize, minimize and drag steps are
        ' left to other handlers.
        If WindowState = FormWindowState.Normal AndAlso Not _redimensionando Then
            ' Set before the Width/Height assignments below, because they raise Resize again; the
            ' Finally clears it even if the resizer throws.
            _redimensionando = True
            Try
                Dim AnchoAnterior As Double = Me.Width
                Dim AltoAnterior As Double = Me.Height
                Me.Width = CInt(_originalWidth)
                Me.Height = CInt(_originalHeight)
                _resizer.CambiarTamaño(Me, _originalWidth, _originalHeight, AnchoAnterior, AltoAnterior, True)
                _originalWidth = Me.Width
                _originalHeight = Me.Height
            Finally
                _redimensionando = False
            End Try
        End If
    End Sub

    Private Sub CargarIdiomas()
        Dim ObjInfo As New Utilidades.ConexionBD(_connection)
        ' _applicationPath holds a language code here, defaulting to "es" when the configuracion
        ' table has no Idioma row.
        _applicationPath = "es"
        Dim dr As DataTableReader = ObjInfo.ConsultaBD_DataTableReader("SELECT VALOR FROM configuracion WHERE campo='Idioma'")
        If dr.Read Then
            ' A NULL VALOR also falls back to "es".
            _applicationPath = IIf(IsDBNull(dr.Item("VALOR")), "es", dr.Item("VALOR"))
        End If
        dr.Close()
        ' Translation is skipped for "es", so the form keeps the texts it was built with.
        If _applicationPath <> "es" Then
            _translator = New Utilidades.Idiomas
            _translator.TraducirFormulario(_connection, Me)
        End If
    End Sub

#Region " Opciones adicionales de zoom y banderas para confguración por tablero "
    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        _resizer.ReducirResolucion(Me)
    End Sub


    ''' <summary>
    ''' The Zoom and flag hover handlers all follow this pair: show the info label while the pointer
    ''' moves over the control, hide it on leave.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        _colorizer.AumentarIndicecol()

        _colorizer.ColorearFormulario(Me)

        ' Panel4 is forced back to white after recolouring, so it keeps that colour whatever
        ' colour index is chosen.
        Panel4.BackColor = Color.White

    End Sub

    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub


    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' Disabled first, so this adjustment runs only once per enabling of the timer.
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 3

    End Sub


#End Region

#End Region

End Class
