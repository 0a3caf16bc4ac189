' Speaks a given string aloud with a fixed Spanish synthesizer voice. If that setup throws, it
' offers to open an mp3 beside the executable with its default program instead. In that fallback,
' the calling thread polls the started process every 10 ms until HasExited reports it closed. It
' then opens a spreadsheet from the same folder, if one exists. The executing flag is shared
' between the polling loop and the Exited handler.
Imports System.Speech.Synthesis
Public Class NarradorId
    Private pIdAudio As String = ""
    Private executing As Boolean

    Public Sub New(_id As String)
        pIdAudio = _id
    End Sub

    Public Sub Reproducir()
        Try
            If pIdAudio.Length > 0 Then
                ' SelectVoice throws if that voice is not installed, which moves control to the
                ' catch block and its Yes/No prompt.
                Dim speak As New SpeechSynthesizer
                speak.SelectVoice("Microsoft Server Speech Text to Speech Voice (es-ES, Helena)")
                speak.Rate = 0 ' from -10 to 10
                ' SpeakAsync returns at once, and speech continues after Reproducir has returned.
                speak.SpeakAsync(pIdAudio)
            End If
        Catch ex As Exception
            Dim opcion As MsgBoxResult = MsgBox("Realmente desea abrir el audio con el reproductor predeterminado?", MsgBoxStyle.YesNo, "Locución")
            If opcion = MsgBoxResult.Yes Then

                If System.IO.File.Exists(Application.StartupPath & "\locucionVoz.mp3") Then
                    'Ejecutar la grabacion del audio
                    Try
                        ' Create a new process
                        Dim proceso As New Process
                        proceso.StartInfo.FileName = Application.StartupPath & "\locucionVoz.mp3"
                        AddHandler proceso.Exited, AddressOf OnProcessExited ' Register an event handler that will be notified when the sub-process ends.

                        ' Start the sub-process
                        Dim processStarted As Boolean = proceso.Start()
                        executing = True

                        ' Loop while process is running
                        While executing
                            ' Refresh updates the cached process state so that HasExited is
                            ' current. The loop blocks the calling thread until the player closes.
                            proceso.Refresh()
                            System.Threading.Thread.Sleep(10)

                            If proceso.HasExited Then
                                executing = False
                            End If
                        End While

                        If System.IO.File.Exists(Application.StartupPath & "\pregunta.xlsx") Then
                            Dim processStarted2 As Process = Process.Start(Application.StartupPath & "\pregunta.xlsx")
                        End If

                    Catch myException As Exception
                        ' Shows only the message of any failure to start the player or the
                        ' spreadsheet.
                        MsgBox(myException.Message, MsgBoxStyle.Critical, "Locución")
                    End Try
                End If
            End If
        End Try
    End Sub

    Private Sub OnProcessExited(sender As Object, e As EventArgs)
        executing = False
    End Sub
End Class
