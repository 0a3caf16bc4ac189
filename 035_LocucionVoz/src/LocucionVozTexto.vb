''' <summary>
''' A button control that reads the text in TextoAudio aloud, with its background colour exposed
''' through ColorFondoBoton as boton.BackColor. A click on boton and a right button press on it both
''' build a NarradorId from _texto_audio and call Reproducir, skipping the call when the text is
''' empty. IdAudio and the three Audios properties only store and return values; none of these
''' handlers consults them. So there is no help-form branch in this control.
''' </summary>
Public Class LocucionVozTexto

    ''' <summary>
    ''' Source text for every narration in this control; an empty string is the "nothing to say"
    ''' state, and assigning Nothing would make the Length checks throw.
    ''' </summary>
    Private _texto_audio As String = ""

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

    Public Property TextoAudio As String
        Get
            Return _texto_audio
        End Get
        Set(ByVal value As String)
            _texto_audio = value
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


    Private Sub LocucionVozTexto_Click(sender As Object, e As EventArgs) Handles boton.Click
        ' Only the text length decides, for example "" does nothing while any one or more
        ' characters are passed to NarradorId.
        If _texto_audio.Length > 0 Then
            Dim narrador As New NarradorId(_texto_audio)
            narrador.Reproducir()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors LocucionVozTexto_Click, but it has no Handles clause, so it runs only if other code
    ''' attaches it to an event.
    ''' </summary>
    Private Sub LocucionVoz_Txt_Click(sender As Object, e As EventArgs)
        If _texto_audio.Length > 0 Then
            Dim narrador As New NarradorId(_texto_audio)
            narrador.Reproducir()
        End If
    End Sub

    Private Sub LocucionVoz_Img_MouseDown(sender As Object, e As MouseEventArgs) Handles boton.MouseDown
        ' The right button repeats the click narration; other buttons are ignored in this handler.
        If e.Button = MouseButtons.Right Then
            If _texto_audio.Length > 0 Then
                Dim narrador As New NarradorId(_texto_audio)
                narrador.Reproducir()
            End If
        End If
    End Sub
End Class
