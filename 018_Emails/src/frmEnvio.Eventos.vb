' Sets up the sending form and handles its account, attachment and confirmation screens. Load
' first looks for a stored address and password. If there are none, it opens frmConfigEmail
' without saving and keeps what the dialog returns only in the form's fields; if the dialog is
' cancelled, the form closes. cmdGuardar stores typed credentials instead. cmdEnviar switches to
' the confirmation panel, from which the send code in the other part of this class continues.
' mListAdjuntos, created in Load, collects the attachment paths passed to each send. With Option
' Compare Text, the = comparisons of strings in this file ignore case.
Option Compare Text
Imports System.Threading
Imports System.IO

Partial Public Class frmEnvio
    Inherits System.Windows.Forms.Form

    Private Sub frmEnvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' mConsBD must exist before Tiene_correo_usuario, which queries through it.
        mConsBD = New Utilidades.ConexionBD(cnn)
        If Tiene_correo_usuario() = False Then
            Dim frmConfig = New frmConfigEmail(cnn, carpBase, Procesador, tamañoForm, IdiomaTrad, False)
            If frmConfig.ShowDialog = Windows.Forms.DialogResult.OK Then
                usuarioEspecifico = frmConfig.Usuario
                contrasena = frmConfig.Contraseña
                mServidor = frmConfig.Servidor
                txtRemitente.Text = usuarioEspecifico
            Else
                ' Closing here does not end Load: the lines below still run, so mListAdjuntos is
                ' created either way.
                cmd_Salir_Click(cmd_Salir, EventArgs.Empty)
            End If
        End If

        ' The attach and clear-attachment handlers add to and clear this list directly, so it must
        ' be created here before either can run.
        mListAdjuntos = New List(Of String) 'Vaciamos el contenedor de adjuntos
        If mUser.Contains("SAT") Then
            Label18.Text = Replace(Label18.Text, "Sra.", "Sr.")
            Label12.Text = Replace(Label12.Text, "Sra.", "Sr.")
        End If

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        Dim subcarpeta As String = ""
        If mUser = "GARNELIA" Then
            subcarpeta = "\Econ"
        End If
        ' The PDF name is the title with its fixed prefix removed, lowercased, and appended to
        ' "\Emails_Ayuda" under the start-up folder.
        tamañoForm.AbrirAyuda(subcarpeta, Application.StartupPath & "\Emails_Ayuda" & LCase(Replace(lblTitulo.Text, "Envío de emails a ", "")) & ".pdf")
    End Sub

    ''' <summary>
    ''' Reads only the first row of Tbl_datos_usuario, and null fields become "". It returns True,
    ''' and fills the account boxes and labels, only when both the address and the password have
    ''' more than two characters. The sender name box is filled in either case.
    ''' </summary>
    Private Function Tiene_correo_usuario() As Boolean
        Dim Si As Boolean = False
        Dim consultabd = "select * from Tbl_datos_usuario"
        Dim LeerBD = mConsBD.ConsultaBD_DataTableReader(consultabd)
        If LeerBD.Read Then
            usuarioEspecifico = IIf(IsDBNull(LeerBD("Email_Usuario")), "", LeerBD("Email_Usuario"))
            contrasena = IIf(IsDBNull(LeerBD("Contraseña_Usuario")), "", LeerBD("Contraseña_Usuario"))
            If usuarioEspecifico.Length > 2 And contrasena.Length > 2 Then
                Aplicar_Patron_correo(usuarioEspecifico)
                txtUsuario.Text = usuarioEspecifico
                txtContraseña.Text = contrasena
                txtRemitente.Text = usuarioEspecifico
                lblCorreo.Text = usuarioEspecifico
                Si = True
            End If
        End If
        LeerBD.Close()
        txtNomRemitente.Text = mNombreUsuario
        Return Si
    End Function

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        ' This is the same more-than-two-character rule that Tiene_correo_usuario applies, so any
        ' pair saved here is one that Load will accept later.
        If txtUsuario.Text.Length > 2 And txtContraseña.Text.Length > 2 Then
            Dim consultabd = "select * from Tbl_datos_usuario"
            Dim LeerBD = mConsBD.ConsultaBD_DataTableReader(consultabd)
            ' If any row exists, the update is limited to Id_Usuario = 1; an empty table gets an
            ' insert with that id.
            If LeerBD.Read = True Then
                ' Single quotes are doubled because the values are written straight into the SQL
                ' text.
                Dim Valor As String = "Email_Usuario = " & "'" & Replace(txtUsuario.Text, "'", "''") & "'"
                Valor &= ", " & "Contraseña_Usuario = " & "'" & Replace(txtContraseña.Text, "'", "''") & "'"
                Dim Condicion As String = "Id_Usuario = 1"
                mConsBD.Update_BD_Local("Tbl_datos_usuario", Valor, "", False, Condicion, , "", "", "")
            Else
                Dim resultado = mConsBD.GrabacionBD("insert into Tbl_datos_usuario (Email_Usuario, Contraseña_Usuario, Id_Usuario) values ('" & Replace(txtUsuario.Text, "'", "''") & "', '" & Replace(txtContraseña.Text, "'", "''") & "', 1)")
            End If
            usuarioEspecifico = txtUsuario.Text
            contrasena = txtContraseña.Text
            ' The server is set for only two address patterns; any other address keeps whatever
            ' mServidor already held.
            If usuarioEspecifico.Contains("@yahoo") Then
                mServidor = "smtp.mail.yahoo.com"
            ElseIf usuarioEspecifico.Contains("@prilanex") Then
                mServidor = "smtp.ionos.es"
            End If
            txtRemitente.Text = usuarioEspecifico
            ' Hides the credentials frame and Panel1 and shows Panel2, the reverse of what
            ' Button1_Click does.
            frPedirUsuario.Visible = False
            Panel1.Visible = False
            Panel2.Visible = True
        End If
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        frPedirUsuario.Visible = True
        Panel1.Visible = False
        Panel2.Visible = False
        ' Moves the credentials frame to Panel1's position so it takes the panel's place on
        ' screen.
        frPedirUsuario.Location = Panel1.Location
    End Sub

    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtNomRemitente.GotFocus, txtAsunto.GotFocus, txtDirecciones.GotFocus, txtContraseña.GotFocus, txtUsuario.GotFocus
        ' sender is an Object, so BackColor is set through late binding. Each of the five handled
        ' text boxes gets the focus colour here and the text-box colour back on LostFocus.
        sender.BackColor = objColorear.ObtenerColor_Foco
    End Sub
    Private Sub txt_LostFocus(sender As Object, e As EventArgs) Handles txtNomRemitente.LostFocus, txtAsunto.LostFocus, txtDirecciones.LostFocus, txtContraseña.LostFocus, txtUsuario.LostFocus
        sender.BackColor = objColorear.ObtenercolorTextBox
    End Sub
    Private Sub cmdConfigEmail_Click(sender As Object, e As EventArgs)
        txtAsunto.Focus()
    End Sub

    Private Sub cmdAdjuntarArchivo_Click(sender As Object, e As EventArgs) Handles cmdAdjuntarArchivo.Click
        With OpenFileDialog1
            .Title = "Seleccionar archivos a enviar"
            .DefaultExt = "grib"
            .Filter = "Archivos grib | *.grib; *.gribtrimd"
            .FilterIndex = 2
        End With

        Dim r As DialogResult = OpenFileDialog1.ShowDialog

        ' If the dialog is cancelled or the file name is empty, the list and the label stay
        ' unchanged.
        If r <> Windows.Forms.DialogResult.OK OrElse OpenFileDialog1.FileName = "" Then Return
        Try
            Dim NomFich = OpenFileDialog1.FileName
            mListAdjuntos.Add(NomFich)
            ' The list keeps the full path, but the label shows only the file name. Once the label
            ' holds more than two characters, each new name follows a comma, e.g. "a.grib" then
            ' "a.grib, b.grib".
            lblNomAdjuntos.Text = IIf(lblNomAdjuntos.Text.Length > 2, lblNomAdjuntos.Text & ", ", "") & Path.GetFileName(OpenFileDialog1.FileName)
            cmdBorrarArchivo.Visible = True

        Catch ex As Exception
            Dim result As DialogResult = MessageBox.Show("Problema al acceder al archivo", "Seleccionar archivos a enviar", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub


    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        ' Swaps the edit frame and button bar for the confirmation frame in the same spot and
        ' starts tmrAdvertencias.
        frHijo.Visible = False
        fr_botones.Visible = False
        frConfirmacionEnvio.Location = frHijo.Location
        frConfirmacionEnvio.Visible = True
        tmrAdvertencias.Enabled = True
        lblNumEnvios.Text = mListDestinatarios.Count
        lblTiempoEspera.Text = dimeTiempo()
        cmdConfirmar.Visible = True
        ' lblFin must be hidden: while it is visible Button3 closes the form, and while it is
        ' hidden Button3 goes back to editing.
        lblFin.Visible = False

    End Sub

    ''' <summary>
    ''' Multiplies the number of batches left by the timer interval in minutes. With Interval 120000
    ''' ms, 25 unsent addresses and 10 per batch: 2 per tick, 25 / 10 * 2 = 5, then 5 \ 60 = 0 and 5
    ''' Mod 60 = 5, giving "00:05".
    ''' </summary>
    Private Function dimeTiempo() As String
        Dim tiem As Double = tmrEnvios.Interval / 1000 / 60
        Dim indFin As Integer = mListDestinatarios.Count - cuenta_procesados
        Dim totTime As Double = (indFin / mCuentaEnvios * tiem)
        Dim miMinutos As Integer = Math.Round(totTime) \ 60
        Dim miSegundos As Integer = totTime Mod 60
        ' Single-digit parts get a leading zero.
        Return IIf(miMinutos.ToString.Length = 1, "0" & miMinutos, miMinutos) & ":" & IIf(miSegundos.ToString.Length = 1, "0" & miSegundos, miSegundos)
    End Function

End Class
