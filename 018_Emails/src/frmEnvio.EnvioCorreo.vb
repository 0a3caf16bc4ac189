' Sends the typed subject, message and attachments to a list of addresses, running each send on a
' background thread through an Envio object. When the recipients fit in one batch,
' confirmarCorreos sends the raw address text at once and waits, pumping UI events while the
' progress bar cycles. Larger lists are cut into batches of mCuentaEnvios by enviar_Nodo_actual.
' tmrEnvios keeps calling it, advancing cuenta_procesados, until every address in
' mListDestinatarios has been handed to a send.
Imports Utilidades
Imports System.Threading

Partial Public Class frmEnvio

    Inherits Form

    Dim Conexion As ConexionBD
    'Parametros de envio
    Dim mRemitente As String
    Dim mCuenta As String
    Dim mServidor As String
    Dim mListAdjuntos As List(Of String)

    Dim mListDestinatarios As List(Of String)

    ' Direcciones por tanda: nada lo da en este repositorio; 10 es la tanda del ejemplo de enviar_Nodo_actual.
    Dim mCuentaEnvios As Integer = 10
    ''' <summary>
    ''' Number of addresses already handed to a send, which is also the index where the next batch
    ''' starts.
    ''' </summary>
    Dim cuenta_procesados As Integer

    ''' <summary>
    ''' Replaced on every send, so it only refers to the most recent batch.
    ''' </summary>
    Dim lo_envio As Envio

    Private Sub campos_cambiados(sender As Object, e As EventArgs) Handles txtAsunto.TextChanged, txtDirecciones.TextChanged, txtMensaje.TextChanged

        ' The send button is shown only while subject, message and addresses all hold text.
        If (txtAsunto.Text.Length > 0) And (txtMensaje.Text.Length > 0) And (txtDirecciones.Text.Length > 0) Then

            cmdEnviar.Visible = True
        Else
            cmdEnviar.Visible = False
        End If
    End Sub


    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick

        ' The bar wraps from 100 back to 0, so it keeps moving for as long as the wait lasts.
        If progreso.Value = 100 Then
            progreso.Value = 0
        Else
            progreso.Value = progreso.Value + 1
        End If

    End Sub

 
    Private Sub tmrAdvertencias_Tick(sender As Object, e As EventArgs) Handles tmrAdvertencias.Tick
        ' Each tick swaps between the two colours, so the warnings frame blinks.
        If Me.frAdvertencias.BackColor = objColorear.ObtenerColor_Foco Then
            Me.frAdvertencias.BackColor = objColorear.ObtenercolorNieto
        Else
            Me.frAdvertencias.BackColor = objColorear.ObtenerColor_Foco
        End If
    End Sub

    ''' <summary>
    ''' The same button closes the form once the end label is showing. Otherwise it cancels the
    ''' confirmation and returns to the editing panels.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' cerración
        If Me.lblFin.Visible = True Then
            Me.Close()
        Else ' Lo que se hara para cancelar el Envio
            Me.frConfirmacionEnvio.Visible = False
            Me.frHijo.Visible = True
            Me.fr_botones.Visible = True
            Me.tmrAdvertencias.Enabled = False

        End If
    End Sub

    Private Sub confirmarCorreos(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        If chkCondiciones.Checked Then
            Me.cmdConfirmar.Visible = False
            Me.Button3.Visible = False

            ' With a batch size of 10, a list of 10 goes out in one send of txtDirecciones.Text. A
            ' list of 11 takes the batched path.
            If (mListDestinatarios.Count > mCuentaEnvios) = False Then
                enviar_mail(txtDirecciones.Text, True)
            Else
                Me.frEspera.Visible = True
                Me.tmrEspera.Enabled = True
                Me.tmrEnvios.Enabled = True
                ' The first batch goes out at once, and the rest follow on tmrEnvios ticks.
                enviar_Nodo_actual()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lanza en nuevo threat, solo en el caso de que sea para mostrarlo de forma unica,
    ''' y muestra la pantalla de carga 
    ''' </summary>
    ''' <param name="listaDestinatarios">Direcciones de destino separadas por ;</param>
    Private Sub enviar_mail(ByVal listaDestinatarios As String, Optional ByVal esNodo As Boolean = True)

        lo_envio = New Envio(txtNomRemitente.Text, usuarioEspecifico, contrasena, mServidor, txtAsunto.Text, txtMensaje.Text, listaDestinatarios, mListAdjuntos)
        mThreadCarga = New Threading.Thread(AddressOf lo_envio.Enviar)
        mThreadCarga.Start()

        ' For batches the thread is not awaited, so a later tick may start the next batch while
        ' earlier ones are still sending.
        If esNodo = True Then ' Sólo se activara el espera si el envió es el principal
            Me.frEspera.Visible = True
            Me.tmrEspera.Enabled = True
            Dim isAlive As Boolean = True
            ' Polling IsAlive with DoEvents keeps the form responsive but holds this handler until
            ' the thread finishes.
            Do
                isAlive = mThreadCarga.IsAlive
                Application.DoEvents()
                If isAlive = False Then
                    Me.tmrEspera.Enabled = False
                    Me.frEspera.Visible = False
                    Me.lblFin.Visible = True
                    Me.Button3.Visible = True
                End If
            Loop While isAlive

            Me.Button3.Visible = True

        End If


    End Sub

    Private Sub tmrEnvios_Tick(sender As Object, e As EventArgs) Handles tmrEnvios.Tick
        ' Once every address has been sent, both timers stop and the end state is shown.
        If (cuenta_procesados < mListDestinatarios.Count) = False Then
            Me.tmrEnvios.Enabled = False
            Me.frEspera.Visible = False
            Me.tmrEspera.Enabled = False
            Me.lblFin.Visible = True
            Me.Button3.Visible = True

        Else
            enviar_Nodo_actual()
        End If
    End Sub


    Private Sub enviar_Nodo_actual()
        Dim destinatarios As String = ""
        Dim n As Integer = 0

        ' With 23 addresses, calls take indices 0–9, then 10–19, then 20–22 (n=3), leaving
        ' cuenta_procesados at 23.
        While (n < mCuentaEnvios) And (cuenta_procesados + n < mListDestinatarios.Count)
            destinatarios &= (mListDestinatarios.Item(cuenta_procesados + n) & ";")
            n += 1
        End While
        ' Drops the trailing ';'. Callers only run this while addresses remain, so at least one
        ' address was appended.
        destinatarios = destinatarios.Substring(0, destinatarios.Length - 1)
        enviar_mail(destinatarios, False)
        cuenta_procesados += n
        ' Shows progress such as "10 de 23".
        lblCuentaEnvios.Text = cuenta_procesados & " de " & mListDestinatarios.Count
        lblTiempoEspera.Text = dimeTiempo()
    End Sub


    Private Sub cmdBorrarArchivo_Click(sender As Object, e As EventArgs) Handles cmdBorrarArchivo.Click
        ' Empties the list that the next Envio will receive as attachments.
        mListAdjuntos.Clear()
        lblNomAdjuntos.Text = ""
        cmdBorrarArchivo.Visible = False
    End Sub


    Private Sub cambioCuenta(sender As Object, e As EventArgs) Handles txtUsuario.TextChanged

        lblCorreo.Text = txtUsuario.Text
    End Sub

    ''' <summary>
    ''' Takes the SMTP host from the first row's ren_nome column. If that is null or empty, it falls
    ''' back to a known host when dominio contains "yahoo" or "gmail", and otherwise leaves
    ''' mServidor empty.
    ''' </summary>
    Private Sub ObtenerServidor(ByVal dominio As String)

        mServidor = ""
        Dim mCampoParametro As String = "<consulta_servidor>"
        Dim l_datos As DataTableReader = mConsBD.ConsultaBD_DataTableReader(mCampoParametro)
        If l_datos.Read Then
            If IsDBNull(l_datos.Item("ren_nome")) = False Then
                Me.mServidor = l_datos.Item("ren_nome")
            End If
        End If
        If Me.mServidor = "" Then
            If dominio.Contains("yahoo") Then
                Me.mServidor = "smtp.mail.yahoo.com"
            ElseIf dominio.Contains("gmail") Then
                Me.mServidor = "smtp.gmail.com"

            End If
        End If
    End Sub
End Class
