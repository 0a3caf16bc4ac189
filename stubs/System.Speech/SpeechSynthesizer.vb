' Stand-in for System.Speech.Synthesis (the Windows speech synthesizer, which Mono does not have).
' Nothing is voiced: SpeechSynthesizer keeps each text it was asked to say in the Shared list Dichos, and
' SelectVoice fails, as on Windows, for a voice not in the Shared list Voces (the installed voices).
Namespace System.Speech.Synthesis

    Public Class Prompt
        Public ReadOnly Property Texto As String

        Public Sub New(texto As String)
            Me.Texto = texto
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        ' The voices installed on this machine: the Spanish voice the program asks for.
        Public Shared ReadOnly Voces As New List(Of String) From {"Microsoft Server Speech Text to Speech Voice (es-ES, Helena)"}
        ' Every text spoken, in order.
        Public Shared ReadOnly Dichos As New List(Of String)

        Public Property Rate As Integer

        Public Sub SelectVoice(name As String)
            If Not Voces.Contains(name) Then Throw New ArgumentException("Cannot set voice. No matching voice is installed or the voice was disabled.", "name")
        End Sub

        Public Function SpeakAsync(textToSpeak As String) As Prompt
            SyncLock Dichos
                Dichos.Add(textToSpeak)
            End SyncLock
            Return New Prompt(textToSpeak)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
