' Tests the support form and the testimonial form against the database that PruebaConBaseDatos
' provides (cn, Ejecutar, Ctl). Servir stands in for the support service with an HttpListener at
' the settings' address. It answers requests with the queued XML in order and records each
' request. A test calls Servir before clicking anything that calls the service. Esperar pumps
' window messages until a condition holds or 10 seconds pass. ConAviso dismisses the modal dialogs
' that a click opens. Dispose stops the listener before the base cleanup.
Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports Asistencia

Public Class AsistenciaTests
    Inherits PruebaConBaseDatos
    Implements IDisposable

    ' El sustituto del servicio de soporte, en la dirección que da My.Settings (esta máquina): responde
    ' a cada petición con el XML dado y guarda "VERBO url" de cada una.
    Private ReadOnly peticiones As New List(Of String)
    ''' <summary>
    ''' Stays Nothing in tests that never call Servir, which is why Cerrar checks it.
    ''' </summary>
    Private servicio As HttpListener

    Private Sub Servir(ParamArray respuestas As String())
        servicio = New HttpListener()
        ' Must match the default of My.Settings.ServicioAsistencia. Start throws if the port is
        ' already taken.
        servicio.Prefixes.Add("http://127.0.0.1:8766/asistencia/")
        servicio.Start()
        ' Each request takes the next reply. Once the queue is empty, every request gets "<r/>".
        Dim cola As New Queue(Of String)(respuestas)
        ' Declared first so the lambda can refer to itself when it waits for the next request.
        Dim atender As AsyncCallback = Nothing
        atender = Sub(r)
                      Dim ctx As HttpListenerContext
                      Try
                          ' Closing the listener completes the pending wait with an exception, and
                          ' returning here ends the loop.
                          ctx = servicio.EndGetContext(r)
                      Catch ex As Exception
                          Return
                      End Try
                      ' The callback runs on a pool thread while the test thread reads the list.
                      SyncLock peticiones
                          peticiones.Add(ctx.Request.HttpMethod & " " & ctx.Request.Url.PathAndQuery)
                      End SyncLock
                      Dim datos = Text.Encoding.UTF8.GetBytes(If(cola.Count > 0, cola.Dequeue(), "<r/>"))
                      ctx.Response.OutputStream.Write(datos, 0, datos.Length)
                      ctx.Response.Close()
                      ' Re-armed only after replying, so requests are served one at a time in
                      ' arrival order.
                      servicio.BeginGetContext(atender, Nothing)
                  End Sub
        servicio.BeginGetContext(atender, Nothing)
    End Sub

    Private Sub Cerrar() Implements IDisposable.Dispose
        If servicio IsNot Nothing Then servicio.Close()
        MyBase.Dispose()
    End Sub

    Private Function Abrir() As frmPrincipal
        Dim f As New frmPrincipal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Esperar(hecho As Func(Of Boolean))
        ' On timeout Esperar returns silently, and the next assertion reports the failure.
        Dim limite = DateTime.Now.AddSeconds(10)
        While Not hecho() AndAlso DateTime.Now < limite
            ' The form's updates from the service call happen on the UI thread, and they only run
            ' while messages are pumped.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' Hace algo que abre un aviso modal; lo cierra pulsando el botón de la respuesta dada (Yes por su texto:
    ' Mono no le da DialogResult) y dice si hubo aviso.
    Private Shared Function ConAviso(accion As Action, Optional respuesta As DialogResult = DialogResult.OK) As Boolean
        Dim hubo As Boolean = False
        ' A Windows Forms timer ticks on the UI thread, and it keeps ticking inside the modal
        ' dialog's message loop, which is blocking accion.
        Dim cerrar As New Timer() With {.Interval = 100}
        AddHandler cerrar.Tick, Sub()
                                    Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                    If modal Is Nothing Then Return
                                    hubo = True
                                    Dim boton = Todos(modal).OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = respuesta OrElse b.Text = respuesta.ToString())
                                    ' A dialog with no matching button is closed directly, so the
                                    ' test never hangs.
                                    If boton IsNot Nothing Then boton.PerformClick() Else modal.Close()
                                End Sub
        cerrar.Start()
        Try
            accion()
        Finally
            ' Stopped even when accion throws, so the timer cannot close dialogs in a later test.
            cerrar.Stop()
        End Try
        Return hubo
    End Function

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        ' Depth first: each child is followed by its own descendants. The root itself is excluded.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    ''' <summary>
    ''' The description holds an escaped &lt;br&gt;, and the date is UTC with a trailing Z.
    ''' </summary>
    Private Const UnaConsulta As String = "<consultas ok=""1""><consulta id=""7"" archivo=""c7.xml"" fecha=""2024-03-05T10:20:30Z"" consulta=""Impresora"" descripcion=""No imprime&lt;br&gt;el ticket"" estado=""Abierta""/></consultas>"

    <Fact>
    Public Sub AbreConLosDatosDeUnaConsultaNuevaALaVista()
        Dim f = Abrir()
        Assert.True(Ctl(Of TextBox)(f, "txtEmail").Visible)
        Assert.True(Ctl(Of TextBox)(f, "txtConsulta").Visible)
        Assert.True(Ctl(Of Button)(f, "cmdEnviar").Visible)
        Assert.False(Ctl(Of Label)(f, "lblEmailNoValido").Visible)
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub ActualizarTraeLasConsultasDeLaEmpresaYMuestraLaElegida()
        Servir(UnaConsulta)
        Dim f = Abrir()
        Dim rejilla = Ctl(Of DataGridView)(f, "dgvConsultasAzure")
        Ctl(Of Button)(f, "btnActualizarAzure").PerformClick()
        ' The click returns before the reply arrives, so the test waits for the first row.
        Esperar(Function() rejilla.Rows.Count > 0)

        ' Single also proves that exactly one request was made. The container is the upper-cased
        ' database file name.
        Assert.Equal("LIST_AZURE /asistencia/consultas?contenedor=BASEDATOS.ACCDB", peticiones.Single())
        Assert.Equal({"7", "Impresora", "Abierta"}, {rejilla.Rows(0).Cells(0).Value.ToString(), rejilla.Rows(0).Cells("Consulta").Value, rejilla.Rows(0).Cells("Estado").Value})
        ' Expected through ToLocalTime, so the test passes in any time zone.
        Assert.Equal(New DateTime(2024, 3, 5, 10, 20, 30, DateTimeKind.Utc).ToLocalTime().ToString("H:mm:ss"), rejilla.Rows(0).Cells("Hora").Value)
        Assert.Equal("Consulta: 7 - Impresora", Ctl(Of Label)(f, "lblDetalleAzure").Text)
        ' The <br> in the description becomes a line break.
        Assert.Equal("Pregunta: No imprime" & vbCrLf & "el ticket" & vbCrLf & vbCrLf & "Respuesta: Todavía no obtuvimos respuesta...", Ctl(Of TextBox)(f, "txtRespuestaAzure").Text)
    End Sub

    <Fact>
    Public Sub EliminarConfirmadoBorraLaConsultaEnElServicioYRecargaLaLista()
        ' Replies in order: the list, the delete confirmation, and the empty list of the reload.
        Servir(UnaConsulta, "<r ok=""1""/>", "<consultas ok=""1""/>")
        Dim f = Abrir()
        Dim rejilla = Ctl(Of DataGridView)(f, "dgvConsultasAzure")
        Ctl(Of Button)(f, "btnActualizarAzure").PerformClick()
        Esperar(Function() rejilla.Rows.Count > 0)

        ' The protected OnCellDoubleClick is invoked by reflection to double-click the Eliminar
        ' cell of row 0.
        Dim dobleClic = GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.True(ConAviso(Sub() dobleClic.Invoke(rejilla, {New DataGridViewCellEventArgs(rejilla.Columns("Eliminar").Index, 0)}), DialogResult.Yes))
        Esperar(Function() rejilla.Rows.Count = 0)

        Assert.Equal("DELETE /asistencia/consultas?contenedor=BASEDATOS.ACCDB&id=7", peticiones(1))
        ' Third request: the reload after the delete.
        Assert.Equal(3, peticiones.Count)
    End Sub

    <Fact>
    Public Sub ElServicioQueNoRespondeOkDejaSuMensajeEnElEstado()
        Servir("<r ok=""0"" mensaje=""Empresa desconocida""/>")
        Dim f = Abrir()
        Ctl(Of Button)(f, "btnActualizarAzure").PerformClick()
        Dim estado = Ctl(Of Label)(f, "lblEstadoAzure")
        ' The label stays empty until the service reply is handled.
        Esperar(Function() estado.Text <> "")
        Assert.Equal("Empresa desconocida", estado.Text)
    End Sub

    ' La dirección del envío de consultas está en los textos ocultos: el envío se queda en ella, avisa y
    ' deja la consulta escrita sin llamar a nadie.
    <Fact>
    Public Sub EnviarUnaConsultaSeQuedaEnLaDireccionOcultaYConservaElTexto()
        ' Listening with no replies, so any request would show up in peticiones.
        Servir()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtEmail").Text = "ana.perez@correo.es"
        Ctl(Of TextBox)(f, "txtConsulta").Text = "La impresora no imprime el ticket"
        Dim enviar = Ctl(Of Button)(f, "cmdEnviar")
        Assert.True(ConAviso(Sub() enviar.PerformClick()))
        Assert.Equal("La impresora no imprime el ticket", Ctl(Of TextBox)(f, "txtConsulta").Text)
        Assert.True(enviar.Enabled)
        Assert.Empty(peticiones)
    End Sub

    <Fact>
    Public Sub UnCorreoDeDominioDeDosLetrasEsValido()
        Assert.True(Abrir().IsValidEmail("ana.perez@correo.es"))
    End Sub

    <Fact>
    Public Sub UnCorreoNoValidoNoSeEnviaYLoSenala()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtConsulta").Text = "La impresora no imprime el ticket"
        ' A domain without a dot, a leading digit, a dot before the @, and the empty text.
        For Each correo In {"ana@correo", "1ana@correo.es", "ana.@correo.es", ""}
            ' Setting the text raises TextChanged, which hides the label, so each case starts with
            ' it hidden.
            Ctl(Of TextBox)(f, "txtEmail").Text = correo
            Assert.False(ConAviso(Sub() Ctl(Of Button)(f, "cmdEnviar").PerformClick()))
            ' The address is passed as the failure message to show which case failed.
            Assert.True(Ctl(Of Label)(f, "lblEmailNoValido").Visible, correo)
        Next
    End Sub

    <Fact>
    Public Sub SinConsultaEscritaAvisaYNoEnvia()
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtEmail").Text = "ana.perez@correo.es"
        Assert.True(ConAviso(Sub() Ctl(Of Button)(f, "cmdEnviar").PerformClick(), DialogResult.Yes))
        ' The status label stays empty because nothing was sent.
        Assert.Equal("", Ctl(Of Label)(f, "lblEstadoAzure").Text)
    End Sub

    <Fact>
    Public Sub TestimonioMuestraLaEmpresaYCuentaLosCaracteres()
        Ejecutar("INSERT INTO Config (Nombre) VALUES ('Peluquería Ana')")
        Dim f As New frmTestimonio(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        Application.DoEvents()
        Assert.Equal("Peluquería Ana", Ctl(Of Label)(f, "lblNomempresa").Text)
        Ctl(Of TextBox)(f, "txtConsulta").Text = "Muy contenta"
        ' "Muy contenta" has 12 characters, counting the space.
        Assert.Equal("12", Ctl(Of Label)(f, "lblCararac").Text)
    End Sub

    <Fact>
    Public Sub TestimonioDeLaLongitudMaximaNoSeEnvia()
        Dim f As New frmTestimonio(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        Application.DoEvents()
        Ctl(Of TextBox)(f, "txtConsulta").Text = New String("a"c, 1024)
        Assert.True(ConAviso(Sub() Ctl(Of Button)(f, "cmdEnviar").PerformClick()))
        ' At 1024 characters the warning shows and Panel4 stays hidden.
        Assert.False(Ctl(Of Panel)(f, "Panel4").Visible)
    End Sub

End Class
