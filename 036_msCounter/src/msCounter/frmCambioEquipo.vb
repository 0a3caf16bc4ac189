' A Windows form for requesting a change of device. After the email is checked and the user
' confirms, Enviar reads the advisor and the device name from the Variable table over the shared
' OleDb connection and sends them with the form fields to the licence server as an HTTP GET query
' string. The click handler then records terminal state through Utilidades1, writes two marker
' files and runs a short timed waiting panel. Button1 instead opens the backup form. The
' connection passed in must already be open, because the readers run on it directly.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Net
Imports App.Database
Imports CopiaSeguridad
Imports Utilidades

Namespace msCounter
Public Class frmCambioEquipo
    Dim nombreDisco As String
    Dim UT As Utilidades1
    Dim BD As ConexionBD
    Dim conn As OleDbConnection
    Dim sDisco As String
    Dim sProceso As String
    Dim sNombreEquipo As String
    Dim sVersion As String
    Dim pos As Redimensionar
    ''' <summary>
    ''' Passed unchanged to the backup form opened by Button1.
    ''' </summary>
    Dim sInfo As String = ""

    Sub New(_ut As Utilidades1, _bd As ConexionBD, _disco As String, _proc As String, tamaño As Redimensionar)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        UT = _ut
        BD = _bd
        conn = BD._conexion

        sDisco = _disco
        sProceso = _proc
        ' The database file name, kept so GetStatusMessage can turn it into the state letter sent
        ' to the server.
        sVersion = DatabaseHelper.GetDatabaseFileName(BD._conexion)
        pos = tamaño
        ' Scales the form against the primary screen's working area, not against the whole screen.
        pos.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, False)
        ' The colouring key is the assembly name plus the full type name, for example
        ' "msCounter.msCounter.frmCambioEquipo".
        Dim color As New Colorear(BD._conexion, sDisco, sProceso, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        color.ColorearFormulario(Me)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim ct As CopiaSeguridad.frm_copiaSeguridad
        ct = New CopiaSeguridad.frm_copiaSeguridad(conn, sDisco, sProceso, pos, sInfo)
        ' Only an OK result from the backup dialog closes this form, and it closes with OK as
        ' well.
        If ct.ShowDialog = DialogResult.OK Then
            DialogResult = DialogResult.OK
            Close()
        End If

    End Sub
    ''' <summary>
    ''' Checks only for an "@" followed later by a "."; an empty string is invalid.
    ''' </summary>
    Private Function EsValidoEmail(ByVal Email As String) As Boolean

        Dim Valido As Boolean = False

        If Email <> "" Then
            If InStr(1, Email, "@", CompareMethod.Text) > 0 Then ' Contiene arroba
                If InStr(InStr(1, Email, "@"), Email, ".") > 0 Then
                    Valido = True
                End If
            End If
        End If
        Return Valido

    End Function

    Private Sub cmdEnvio_Click(sender As Object, e As EventArgs) Handles cmdEnvio.Click

        If EsValidoEmail(txtEmail.Text) Then
            Dim respuesta As MsgBoxResult = MsgBox("Se va a solicitar el Cambio de Equipo" & vbCrLf & " ¿Desea realizarlo?", vbQuestion + vbYesNo, "Confirmación")
            If respuesta = vbYes Then
                ' The request is sent before the terminal data and marker files are updated, so
                ' they change even if the server call failed silently.
                Enviar()
                UT.RepararDatosTerminal("CambioEquipo")
                UT.RepararDatosTerminal("UltimoAcceso")

                UT.RegOkWin()
                Dim siCreado As Boolean = UT.crearArchivo(Application.StartupPath & "\_registrarWin.txt")
                Dim noCreado As Boolean = UT.crearArchivo(Application.StartupPath & "\_noRegistrarWin.txt")


                ' Cambios aspecto
                Panel2.Visible = False
                ' The waiting frame takes Panel2's place on the form, and the timer then drives
                ' its progress bar.
                frEspera.Left = Panel2.Left
                frEspera.Top = Panel2.Top
                frEspera.Visible = True
                tmrEspera.Enabled = True
                Exit Sub
            End If
        Else
            Dim respuesta As MsgBoxResult = MsgBox("Debe indicar un Email válido.", vbExclamation, "msCounter")
            Dim foco As Boolean = txtEmail.Focus
        End If
    End Sub

    Sub Enviar()

        Dim mensaje As String = ""
        Dim LstTD(5) As String
        Dim LstState(3) As String
        Dim tipoLic As Integer
        Dim pais As String

        tipoLic = UT.ObtenerTipoLic

        Dim ASESOR As String = ""
        Const labelDefALESOR As String = "Asesor"
        Dim sql As String = "SELECT Texto FROM Variable WHERE Nombre = '" & labelDefALESOR & "'"
        Dim cmd As New OleDbCommand(sql, conn)
        Dim reader As OleDbDataReader
        reader = cmd.ExecuteReader

        ' Load the data from the database
        If reader.Read Then
            ASESOR = reader(0)
        End If
        reader.Close()
        cmd.Dispose()

        sql = "SELECT Texto FROM Variable WHERE Disco = ?"
        cmd = New OleDbCommand(sql, conn)
        ' The key is the device identifier joined directly to sNombreEquipo. If no row matches,
        ' nombreDisco keeps its previous value.
        cmd.Parameters.AddWithValue("@Disco", sDisco & sNombreEquipo)
        reader = cmd.ExecuteReader

        ' Load the data from the database
        If reader.Read Then
            nombreDisco = reader("Texto")
        End If
        reader.Close()
        cmd.Dispose()

        pais = RegionInfo.CurrentRegion.ToString()

        ' Only Email and Motivo are escaped. The advisor text is sent under two keys, and the date
        ' uses the current culture's short format.
        Dim url As String = My.Settings.ServidorLicencias & "cambioequipo.php?Dispositivo=" & sDisco &
            "&Proceso=" & sProceso &
            "&ASESOR=" & ASESOR &
            "&Nom_ASESOR=" & ASESOR &
            "&Email=" & Uri.EscapeDataString(txtEmail.Text) &
            "&Motivo=" & Uri.EscapeDataString(txtMotivo.Text) &
            "&pais=" & pais &
            "&state=" & GetStatusMessage() &
            "&Nombre_Dispositivo=" & nombreDisco &
            "&id_tipolic=" & tipoLic &
            "&fecha=" & DateTime.Now.ToShortDateString()
        SendMessage(url)

    End Sub
    Private Sub SendMessage(ByVal url As String)
        Try
            Dim responseString As String


            ' Any failure in the request or while reading the response is caught and dropped, so
            ' the caller is never told about it. The response text is read but not used.
            Dim myRequest As WebRequest = WebRequest.Create(url)
            Dim myResponse As WebResponse = myRequest.GetResponse
            Dim sr As System.IO.Stream = myResponse.GetResponseStream ' Recibe el ResponseStream
            Dim Reader As System.IO.StreamReader = New System.IO.StreamReader(sr) ' Objeto StreamReader del tipo response stream
            responseString = Reader.ReadToEnd ' Lee el response en un string

            Reader.Close()
            myResponse.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        pgEspera.Value += 1
        ' Compares for equality with 5, so the panel finishes on the tick that brings the bar to
        ' exactly 5.
        If pgEspera.Value = 5 Then
            tmrEspera.Enabled = False
            pgEspera.Visible = True
            Label5.Visible = True
            lblFin.Visible = True
            lblinfo.Visible = True
        End If

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    ''' <summary>
    ''' Maps the database file name to one letter. For example, "00003" gives "D". Any name not
    ''' listed is returned unchanged.
    ''' </summary>
    Friend Function GetStatusMessage() As String
        Dim Letra As String = sVersion
        Select Case Letra
            Case "0000B"
                Letra = "A"
            Case "00001"
                Letra = "B"
            Case "00002"
                Letra = "C"
            Case "00003"
                Letra = "D"
            Case "00004"
                Letra = "E"
            Case "00005"
                Letra = "F"
            Case "00006"
                Letra = "G"
            Case "00007"
                Letra = "H"
        End Select
        Return Letra
    End Function

End Class
End Namespace
