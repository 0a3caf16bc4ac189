' Looks up the text for an id and speaks it, keeping a per-id text file in an audios folder next
' to the executable as a cache. The constructor loads the text into sec straight away. If the
' cache file is missing or older than 90 days, the text is queried afresh from an Access database
' over OLE DB; otherwise it is read back from the file. Reproducir first runs a count query on the
' history table and then speaks sec. If speech fails, it uses the same mp3 and spreadsheet
' fallback as NarradorId. Each query opens its own connection through AbrirConexionNuevo.
Imports System.Speech.Synthesis
Imports System.Data.OleDb
Imports System.Text

Public Class NarradorTexto
    Private pId As String = ""
    Private sec As String

    Public Sub New(_id As String)
        pId = _id
        ' An empty id skips loading and leaves sec as Nothing, so Reproducir speaks nothing.
        If pId.Length > 0 Then
            CargarAudios()
        End If
    End Sub

    Public Sub CargarAudios()
        ' Creating the folder first lets CrearArchivo write into it without failing on a missing
        ' directory.
        Dim dirAudio As String = Application.StartupPath & "\audios"
        Dim audioArchivo = Application.StartupPath & "\audios\" & pId & "_1processOuput.txt"

        If Not System.IO.Directory.Exists(dirAudio) Then
            Dim dirInfo As IO.DirectoryInfo = System.IO.Directory.CreateDirectory(dirAudio)
        End If

        ' For example, a file created 100 days ago is older than now minus 90 days, so Compare is
        ' not positive and the text is queried again. A file created 10 days ago is read from disk
        ' instead.
        If System.IO.File.Exists(audioArchivo) Then
            ' presenta la fecha de creación del archivo
            Dim pInfo = My.Computer.FileSystem.GetFileInfo(audioArchivo)
            ''Si es mas antiguo de mas de 90 dias vuelve a generar el audio
            If Not Date.Compare(pInfo.CreationTime, Date.Now.AddDays(-90)) > 0 Then
                sec = EjecutarConsulta()
                ' An empty query result is never cached, so the next load queries again.
                If sec.Length > 0 Then
                    CrearArchivo()
                End If
            Else
                sec = LeerDeArchivo()
            End If
        Else
            sec = EjecutarConsulta()
            If sec.Length > 0 Then
                CrearArchivo()
            End If
        End If

    End Sub

    Private Function LeerDeArchivo() As String
        Dim result As String = ""
        Dim nomArchivoAudio As String = Application.StartupPath & "\audios\" & pId & "_1processOuput.txt"

        If System.IO.File.Exists(nomArchivoAudio) Then
            result = IO.File.ReadAllText(nomArchivoAudio)
        End If

        Return result
    End Function

    Public Sub CrearArchivo()
        'crear archivo (si ya existe lo reemplaza)
        Dim path As String = Application.StartupPath & "\audios\" & pId & "_1processOuput.txt"
        ' File.Create truncates an existing file. GetBytes does not emit a byte-order mark, so the
        ' file holds only the text bytes.
        Dim fs As IO.FileStream = IO.File.Create(path)
        Dim info As Byte() = New UTF8Encoding(True).GetBytes(sec)
        fs.Write(info, 0, info.Length)
        fs.Close()
    End Sub

    Public Sub Reproducir()
        Try
            If Not String.IsNullOrEmpty(sec) Then
                Dim resultadoAudio As Boolean = ejecutarComando()

                Dim speak As New SpeechSynthesizer
                speak.SelectVoice("Microsoft Server Speech Text to Speech Voice (es-ES, Helena)")
                speak.Rate = 0 ' from -10 to 10
                ' SpeakAsync queues the text and returns immediately. The returned Prompt is not
                ' awaited.
                Dim p As Prompt = speak.SpeakAsync(sec)
            End If
        Catch ex As Exception
            Dim opcion As MsgBoxResult = MsgBox("Realmente desea abrir el audio con el reproductor predeterminado?", MsgBoxStyle.YesNo, "Locución")
            If opcion = MsgBoxResult.Yes Then

                If System.IO.File.Exists(Application.StartupPath & "\locucionVoz.mp3") Then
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
                            proceso.Refresh()
                            System.Threading.Thread.Sleep(10)

                            If proceso.HasExited Then
                                executing = False
                            End If
                        End While

                        If System.IO.File.Exists(Application.StartupPath & "\pregunta.xlsx") Then
                            Process.Start(Application.StartupPath & "\pregunta.xlsx")
                        End If

                    Catch myException As Exception
                        MsgBox(myException.Message, MsgBoxStyle.Critical, "Locución")
                    End Try
                End If
            End If
        End Try
    End Sub

    'reproducir audio(para cuando existe el archivo locutionVoz.mp3)
    Private executing As Boolean
    ''' <summary>
    ''' Clears the same flag that the polling loop in Reproducir tests.
    ''' </summary>
    Private Sub OnProcessExited(sender As Object, e As EventArgs)
        executing = False
    End Sub

    Public Function EjecutarConsulta() As String
        Dim result As String = ""
        Dim oleconec As OleDbConnection = Nothing
        Dim pathDB As String = "\dbVideo.accdb"

        If AbrirConexionNuevo(oleconec) Then
            ' The id goes in as a positional OLE DB parameter, and the IN clause names the
            ' database file that holds the table.
            Dim oleCmd As OleDbCommand = New OleDbCommand("Select ConsNom from tblCons IN '" & pathDB & "' where idCons=" & "?", oleconec)
            oleCmd.Parameters.AddWithValue("?", pId)
            Dim dr As OleDbDataReader = oleCmd.ExecuteReader

            If dr.Read Then
                ' A NULL ConsNom becomes an empty string. If no row matches, result stays empty.
                result = IIf(IsDBNull(dr.Item("ConsNom")), "", dr.Item("ConsNom"))
            End If
            dr.Close()
            oleconec.Close()
        End If
        Return result
    End Function

    ''' <summary>
    ''' Always hands back a new connection through the ByRef argument. If opening fails, the
    ''' exception text is shown and False is returned, so the calling query is skipped and its
    ''' default result is kept.
    ''' </summary>
    Public Function AbrirConexionNuevo(ByRef conexion As OleDbConnection) As Boolean
        Dim olecmd As OleDbDataAdapter = Nothing
        Dim pathDB As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=\dbVideo.accdb"
        conexion = New OleDbConnection(pathDB)
        Dim ret As Boolean = True

        Try
            conexion.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            ret = False
        End Try

        Return ret
    End Function

    Public Function ejecutarComando() As Boolean
        Dim result As Boolean = False
        Dim oleconec As OleDbConnection = Nothing
        Dim pathDB As String = "\dbVideo.accdb"

        If AbrirConexionNuevo(oleconec) Then
            Dim sql As String = "Select Count(*) Contador from tblhistorial IN '" & pathDB & "' where ConsId=" & "?"
            Dim oleCmd As OleDbCommand = New OleDbCommand(sql, oleconec)
            oleCmd.Parameters.AddWithValue("?", pId)
            'si hay al menos un registro
            If CInt(oleCmd.ExecuteScalar()) > 0 Then
                result = True
            End If
            oleconec.Close()
        End If
        Return result
    End Function

End Class
