''' <summary>
''' A button control that plays narration or opens a help form when pressed, with its background
''' colour exposed through ColorFondoBoton as boton.BackColor. The host sets the four strings
''' through the properties, and the handlers read them. A click on boton with a non-empty IdAudio
''' hands it to a new NarradorTexto and calls Reproducir; an empty IdAudio opens the frmConsultas
''' instance built from the three Audios values. A right button press on boton with a non-empty
''' IdAudio instead plays it through NarradorId, and an empty one is ignored.
''' </summary>
Public Class LocucionVozMini

    ''' <summary>
    ''' Initialised to an empty string so the Length tests in the handlers hold before the host
    ''' assigns anything; a Nothing value would make them throw.
    ''' </summary>
    Private _IdAudio As String = ""
    Private _AudiosBotonAyuda As String = ""
    Private _AudiosTipoProgramaAyuda As String = ""
    Private _AudiosNomPrograma As String = ""


#Region "PROPIEDADES"


    Public Property AudiosNomPrograma As String
        Get
            Return _AudiosNomPrograma

        End Get
        Set(value As String)
            _AudiosNomPrograma = value
        End Set
    End Property
    Public Property AudiosBotonAyuda As String
        Get
            Return _AudiosBotonAyuda

        End Get
        Set(value As String)
            _AudiosBotonAyuda = value
        End Set
    End Property
    Public Property AudiosTipoProgramaAyuda As String
        Get
            Return _AudiosTipoProgramaAyuda

        End Get
        Set(value As String)
            _AudiosTipoProgramaAyuda = value
        End Set
    End Property
    Public Property IdAudio As String
        Get
            Return _IdAudio
        End Get
        Set(ByVal value As String)
            _IdAudio = value
        End Set
    End Property
    Public Property ColorFondoBoton As Color
        Get
            Return boton.BackColor
        End Get
        Set(ByVal value As Color)
            boton.BackColor = value
        End Set
    End Property

#End Region

    Private Sub LocucionVozMini_Click(sender As Object, e As EventArgs) Handles boton.Click
        ' An empty id means fall back to the help form, for example IdAudio "" with
        ' AudiosNomPrograma set shows that program's consultation form.
        If _IdAudio.Length > 0 Then
            Dim narrador As New NarradorTexto(_IdAudio)
            narrador.Reproducir()
        Else
            ' Instance receives the button, type and program values in this order, and Show is
            ' called on the form it returns.
            Dim frm As frmConsultas = frmConsultas.Instance(_AudiosBotonAyuda, _AudiosTipoProgramaAyuda, _AudiosNomPrograma)
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Repeats the decision of LocucionVozMini_Click, but it has no Handles clause, so it runs only
    ''' if other code attaches it to an event.
    ''' </summary>
    Private Sub LocucionVoz_Img_Click(sender As Object, e As EventArgs)
        If _IdAudio.Length > 0 Then
            Dim narrador As New NarradorTexto(_IdAudio)
            narrador.Reproducir()
        Else
            Dim frm As frmConsultas = frmConsultas.Instance(_AudiosBotonAyuda, _AudiosTipoProgramaAyuda, _AudiosNomPrograma)
            frm.Show()
        End If
    End Sub

    Private Sub LocucionVoz_Img_MouseDown(sender As Object, e As MouseEventArgs) Handles boton.MouseDown
        ' Reacts only to the right button; the empty-id branch has no help fallback here, unlike
        ' the click handler.
        If e.Button = MouseButtons.Right Then
            If _IdAudio.Length > 0 Then
                Dim narrador As New NarradorId(_IdAudio)
                narrador.Reproducir()
            End If
        End If
    End Sub
End Class
