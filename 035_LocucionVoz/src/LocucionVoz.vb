''' <summary>
''' Wraps a button that plays help audio. When an id is set, a left click speaks the text stored for
''' that id through NarradorTexto, and a right click speaks the id string itself through NarradorId.
''' With no id, a click instead shows the frmConsultas instance built from the three audio text
''' properties. These values are plain fields, so they must be set before the click. A timer makes
''' the button blink between yellow and white.
''' </summary>
Public Class LocucionVoz
    Private pId As String = ""
    Private pAudiosBotonAyuda As String = ""
    Private pAudiosTipoProgramaAyuda As String = ""
    Private pAudiosNomPrograma As String = "" 'nombre del programa q se mostrará en el audio de bienvenida

    ''' <summary>
    ''' Reads and writes the caption of the button directly, with no backing field of its own.
    ''' </summary>
    Public Property CambiarTextoBoton As String
        Get
            Return boton.Text
        End Get
        Set(value As String)
            boton.Text = value
        End Set
    End Property

    Public Property AudiosNomPrograma As String
        Get
            Return pAudiosNomPrograma
        End Get
        Set(value As String)
            pAudiosNomPrograma = value
        End Set
    End Property

    Public Property AudiosBotonAyuda As String
        Get
            Return pAudiosBotonAyuda
        End Get
        Set(value As String)
            pAudiosBotonAyuda = value
        End Set
    End Property
    Public Property AudiosTipoProgramaAyuda As String
        Get
            Return pAudiosTipoProgramaAyuda
        End Get
        Set(value As String)
            pAudiosTipoProgramaAyuda = value
        End Set
    End Property

    Public Property IdAudio As String
        Get
            Return pId
        End Get
        Set(value As String)
            pId = value
        End Set
    End Property

    ''' <summary>
    ''' Each tick flips the colour. Any colour other than yellow becomes yellow on the next tick, so
    ''' the button alternates for as long as the timer runs.
    ''' </summary>
    Private Sub tmActivar_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        'color amarillo cuando esta activado o background blanco
        If boton.BackColor = Color.Yellow Then
            boton.BackColor = Color.White
        Else
            boton.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub btnAyuda_Click(sender As Object, e As EventArgs) Handles boton.Click
        ' An empty id, which is the default, falls through to the query form. Each click builds a
        ' new NarradorTexto, which reloads the text from its cache file or from the database.
        If pId.Length > 0 Then
            Dim nar As New NarradorTexto(pId)
            nar.Reproducir()
        Else
            Dim form As frmConsultas = frmConsultas.Instance(pAudiosBotonAyuda, pAudiosTipoProgramaAyuda, pAudiosNomPrograma)
            form.Show()
        End If
    End Sub

    Private Sub btnAyuda_MouseDown(sender As Object, e As MouseEventArgs) Handles boton.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right click with an empty id does nothing.
            If pId.Length > 0 Then
                Dim nar As New NarradorId(pId)
                nar.Reproducir()
            End If
        End If
    End Sub
End Class
