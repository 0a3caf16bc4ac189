' Keeps the form's size in step with the shared FormResizer and handles the zoom buttons and
' clock. ResizeBegin stores the starting size in _formWidth/_formHeight, and the resize handlers
' read it back. After each resize they store the size the resizer leaves. The zoom buttons reduce
' resolution or cycle colours, TranslateForm loads translations, and a timer shows the time.
Partial Class frm_Caja
    Inherits System.Windows.Forms.Form

    Private Sub RememberSize(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        _formWidth = Me.Width
        _formHeight = Me.Height
    End Sub

    Private Sub ResizeForm(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim newWidth As Double = Me.Width
        Dim newHeight As Double = Me.Height
        ' Put the stored size back before the call, so CambiarTamaño scales from the old
        ' dimensions to the new ones rather than from the already changed form.
        Me.Width = CInt(_formWidth)
        Me.Height = CInt(_formHeight)
        App.AppGlobals.FormResizer.CambiarTamaño(Me, _formWidth, _formHeight, newWidth, newHeight, App.EmbeddedData.ReadInt32(46488) <> 0)
        _formWidth = Me.Width
        _formHeight = Me.Height
    End Sub

    Private Sub ResizeWhenMaximized(sender As Object, e As EventArgs) Handles Me.Resize
        ' This runs only when WindowState equals a value read from embedded data; other resizes
        ' wait for ResizeEnd.
        If WindowState = App.EmbeddedData.ReadInt32(46492) Then
            Dim newWidth As Double = Me.Width
            Dim newHeight As Double = Me.Height
            Me.Width = CInt(_formWidth)
            Me.Height = CInt(_formHeight)
            App.AppGlobals.FormResizer.CambiarTamaño(Me, _formWidth, _formHeight, newWidth, newHeight, App.EmbeddedData.ReadInt32(46496) <> 0)
            _formWidth = Me.Width
            _formHeight = Me.Height
        End If
    End Sub

    Private Sub ReduceResolutionClick(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        App.AppGlobals.FormResizer.ReducirResolucion(Me)
    End Sub

    Private Sub Zoom4Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click
    End Sub

    Private Sub ColorizeFormClick(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        _colorizer.AumentarIndicecol()
        _colorizer.ColorearFormulario(Me)
        ' This comes after ColorearFormulario, so it copies the colours just applied.
        CopyColorSettings()
        App.AppGlobals.PendingItems = App.AppGlobals.LoadPanelItems(App.AppGlobals.Database)
        RefreshPendingItems()
    End Sub

    Private Sub Zoom3Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click
    End Sub

    Private Sub TranslateForm()
        ' The mask turns StrComp's -1 into 4294967295, so a prefix that sorts before the string
        ' passes any smaller threshold.
        If (StrComp(App.AppGlobals.DocumentPrefix, App.StringTable.GetString(183), If(App.EmbeddedData.ReadInt32(46500) <> 0, CompareMethod.Text, CompareMethod.Binary)) And &HFFFFFFFFL) > (App.EmbeddedData.ReadInt32(46504) And &HFFFFFFFFL) Then
            App.AppGlobals.Languages = New Utilidades.Idiomas()
            App.AppGlobals.Languages.TraducirFormulario(App.AppGlobals.Connection, Me)
        End If
    End Sub

    Private Sub tmrHora_Tick(sender As Object, e As EventArgs) Handles tmrHora.Tick
        lblHora.Text = DateTime.Now.ToShortTimeString()
    End Sub

End Class
