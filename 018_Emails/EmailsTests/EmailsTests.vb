' Exercises the Emails screens on the test database of PruebaConBaseDatos: the filter screen
' frmPrincipal and the lists it opens, and the client list frmListadoClientes with its marks and
' address checks. It also covers the account form and the sending form against a one-connection
' SMTP server on the loopback. Showing frmPrincipal throws when it reaches the licence reading, so
' the tests accept that exception and go on with the controls it already loaded. Modal forms block
' the click that opens them, so AlAbrir and DarCuenta start timers before the click, and those
' timers act inside the forms once they appear.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Emails

Public Class EmailsTests
    Inherits PruebaConBaseDatos

    ' La pantalla de filtros como la abre el inicio; deja al programa la conexión, el tamaño y el idioma.
    Private Function Principal() As frmPrincipal
        ' Disk D1, processor P1 and language es; the resizing helper shares the same connection
        ' cn.
        Return New frmPrincipal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
    End Function

    ' La lista de clientes sola, con una consulta de la prueba que da las columnas que la rejilla enlaza.
    Private Function Listado() As frmListadoClientes
        ' Built and dropped before the list, which relies on what this constructor leaves for the
        ' screens it opens.
        Principal()
        ' Gives the columns the listing queries return; ordered by code, Ana is row 0 and Luis row
        ' 1.
        Ejecutar("CREATE TABLE ListaPrueba (codigocliente INTEGER, Nombre TEXT, Apellidos TEXT, Email TEXT, importe REAL, visitas INTEGER)",
                 "INSERT INTO ListaPrueba VALUES (1, 'Ana', 'Gil', 'ana@x.es', 0, 0)",
                 "INSERT INTO ListaPrueba VALUES (2, 'Luis', 'Paz', 'luis@x.es', 0, 0)")
        Dim f As New frmListadoClientes("SELECT * FROM ListaPrueba ORDER BY codigocliente", False, False, "Todos")
        f.Show()
        ' Lets the events queued by Show run so the grid is filled before the test reads it.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Marcar(f As Form, fila As Integer)
        Dim grid = Ctl(Of DataGridView)(f, "grid_Clientes")
        ' A cell has no click method, so the protected OnCellClick is raised for the Enviar column
        ' of the given row, as a user's click on its mark would.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns("Enviar").Index, fila)})
    End Sub

    ' Cuando se abre la ventana "nombre", hace en ella lo que haría el usuario.
    Private Shared Sub AlAbrir(nombre As String, usuario As Action(Of Form))
        ' Polls every 50 ms for a visible form with that name.
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = nombre AndAlso x.Visible)
                               If f Is Nothing Then Return
                               ' Stopped before the action so it runs once, even when the action
                               ' opens another modal form and the tick does not return for a
                               ' while.
                               t.Stop()
                               usuario(f)
                           End Sub
        t.Start()
    End Sub

    ' Un servidor SMTP mínimo en 127.0.0.1: acepta una conexión y devuelve todo lo que el cliente escribió.
    Private Shared Function ServidorSmtp(ByRef puerto As Integer) As Task(Of String)
        ' Port 0 lets the system choose a free port; it is handed back through ByRef before the
        ' task starts, so the sender can be pointed at it.
        Dim escucha As New TcpListener(IPAddress.Loopback, 0)
        escucha.Start()
        puerto = CType(escucha.LocalEndpoint, IPEndPoint).Port
        Return Task.Run(Function()
                            Using cliente = escucha.AcceptTcpClient(), flujo = cliente.GetStream(),
                                  lector As New StreamReader(flujo), escritor As New StreamWriter(flujo) With {.AutoFlush = True, .NewLine = vbCrLf}
                                ' Replies follow SMTP: the 220 greeting, 354 after DATA, 250 when
                                ' a lone dot ends the message, 221 on QUIT and 250 for any other
                                ' command, so a client can go through a whole send.
                                escritor.WriteLine("220 prueba")
                                Dim todo As New Text.StringBuilder
                                Dim enDatos = False
                                Do
                                    Dim linea = lector.ReadLine()
                                    If linea Is Nothing Then Exit Do
                                    ' Every line is kept, commands and message alike, so the tests
                                    ' can look for MAIL FROM, RCPT TO, the Subject header and the
                                    ' body.
                                    todo.AppendLine(linea)
                                    If enDatos Then
                                        If linea = "." Then enDatos = False : escritor.WriteLine("250 OK")
                                    ElseIf linea.StartsWith("DATA") Then
                                        enDatos = True : escritor.WriteLine("354 OK")
                                    ElseIf linea.StartsWith("QUIT") Then
                                        escritor.WriteLine("221 OK") : Exit Do
                                    Else
                                        escritor.WriteLine("250 OK")
                                    End If
                                Loop
                                ' Only one connection is accepted; a second send is never heard.
                                escucha.Stop()
                                Return todo.ToString()
                            End Using
                        End Function)
    End Function

    <Fact>
    Public Sub Abrir_CargaLaPantallaYParaEnLaLecturaDeLaLicencia()
        Dim f = Principal()
        ' The screen loads until the licence reading, where Show throws; the stack trace shows
        ' that is where it stopped.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() f.Show())
        Assert.Contains("ObtenerTipoLic", ex.StackTrace)
    End Sub

    Private Shared Sub Pulsar(boton As Button)
        ' Raised through reflection because PerformClick does nothing on a button that cannot be
        ' selected, as on a screen whose Show failed.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(boton, {EventArgs.Empty})
    End Sub

    ' Abre la pantalla como el inicio (se para al mostrarse, en la lectura de la licencia), elige el filtro y
    ' acepta: devuelve el título de la lista que abre y sus filas (código|importe|visitas).
    Private Function Filtrar(opcion As String, preparar As Action(Of Form)) As String()
        ' Ana (1, 28001, 15 March) has sales of 60 and 50.5, a total of 110.5 in two visits, and
        ' Luis (2, 28002, 15 April) has one sale of 30. Eva (3, 28001, 15 March) has 500 but a
        ' leaving date, so every active-client query drops her.
        Ejecutar("INSERT INTO PROPIETARIOS (codigocliente, Nombre, Apellidos, Email, CODPOSTAL, FechaNacimiento, F_BAJA) VALUES (1, 'Ana', 'Gil', 'ana@x.es', '28001', #1990-03-15#, NULL)",
                 "INSERT INTO PROPIETARIOS (codigocliente, Nombre, Apellidos, Email, CODPOSTAL, FechaNacimiento, F_BAJA) VALUES (2, 'Luis', 'Paz', 'luis@x.es', '28002', #1985-04-15#, NULL)",
                 "INSERT INTO PROPIETARIOS (codigocliente, Nombre, Apellidos, Email, CODPOSTAL, FechaNacimiento, F_BAJA) VALUES (3, 'Eva', 'Sol', 'eva@x.es', '28001', #1990-03-15#, #2020-01-01#)",
                 "INSERT INTO cabecera_factura (numero, cliente, total) VALUES (1, 1, 60)", "INSERT INTO cabecera_factura (numero, cliente, total) VALUES (2, 1, 50.5)",
                 "INSERT INTO cabecera_factura (numero, cliente, total) VALUES (3, 2, 30)", "INSERT INTO cabecera_factura (numero, cliente, total) VALUES (4, 3, 500)")
        Dim f = Principal()
        Assert.ThrowsAny(Of Exception)(Sub() f.Show())
        ' The options and boxes keep their values after the failed Show, so a filter can still be
        ' chosen and accepted.
        Ctl(Of RadioButton)(f, opcion).Checked = True
        preparar(f)
        Dim filas As New List(Of String)
        ' Al cerrarse la lista, la pantalla se vuelve a mostrar y en Mono vuelve a leer la licencia.
        Dim ex = Record.Exception(Sub() Usar(Sub() Pulsar(Ctl(Of Button)(f, "cmdAceptarSeccion")),
                                             Sub(l)
                                                 filas.Add(Ctl(Of Label)(l, "lblTitulo").Text)
                                                 For Each r As DataGridViewRow In Ctl(Of DataGridView)(l, "grid_Clientes").Rows
                                                     ' One line per row as code|importe|visitas, after
                                                     ' the title line.
                                                     filas.Add(r.Cells("codigocliente").Value & "|" & r.Cells("Importe").Value & "|" & r.Cells("Visitas").Value)
                                                 Next
                                                 l.Close()
                                             End Sub))
        ' Any other exception fails the test.
        If ex IsNot Nothing Then Assert.Contains("ObtenerTipoLic", ex.ToString())
        Return filas.ToArray()
    End Function

    <Fact>
    Public Sub Filtrar_PorCodigoPostal_ListaLosClientesDeAltaDeEseCodigo()
        ' 28001 matches Ana and Eva, but Eva has left, leaving only client 1 with zero amount and
        ' zero visits.
        Assert.Equal({"Clientes del código postal 28001", "1|0|0"}, Filtrar("optCP", Sub(f) Ctl(Of TextBox)(f, "txtCP").Text = "28001"))
    End Sub

    <Fact>
    Public Sub Filtrar_PorConsumo_SumaLasVentasDeCadaCliente()
        ' At least 100: Ana's 110.5 passes, Luis's 30 does not, and Eva's 500 is excluded because
        ' she has left.
        Assert.Equal({"Clientes con un consumo de al menos 100", "1|110.5|0"},
                     Filtrar("optConsumo", Sub(f)
                                               Ctl(Of TextBox)(f, "txtConsumo").Text = "100"
                                               Ctl(Of RadioButton)(f, "optConsumoMayor").Checked = True
                                           End Sub))
    End Sub

    <Fact>
    Public Sub Filtrar_PorConsumoConComaDecimal_ComparaConEseValor()
        ' The comma is read as a decimal separator: against 50.5, Ana's 110.5 passes and Luis's 30
        ' does not, while the title keeps the text as typed.
        Assert.Equal({"Clientes con un consumo de al menos 50,5", "1|110.5|0"},
                     Filtrar("optConsumo", Sub(f)
                                               Ctl(Of TextBox)(f, "txtConsumo").Text = "50,5"
                                               Ctl(Of RadioButton)(f, "optConsumoMayor").Checked = True
                                           End Sub))
    End Sub

    <Fact>
    Public Sub Filtrar_PorVisitas_CuentaLasVentasDeCadaCliente()
        ' At most 1 visit: Luis has one sale and passes, Ana has two.
        Assert.Equal({"Clientes con como mucho 1 visitas", "2|0|1"},
                     Filtrar("optVisitas", Sub(f)
                                               Ctl(Of TextBox)(f, "txtVisitas").Text = "1"
                                               Ctl(Of RadioButton)(f, "optVisitasMenor").Checked = True
                                           End Sub))
    End Sub

    <Fact>
    Public Sub Filtrar_PorCumpleaños_TomaLosMesesYDiasDelPeriodo()
        ' 14 to 16 March gives month 3 and the codes month*100+day 314, 315 and 316; Ana (315)
        ' matches, Luis (415) does not, Eva is excluded, and the title line is skipped.
        Dim filas = Filtrar("optCumple", Sub(f)
                                             Ctl(Of DateTimePicker)(f, "dtpDesde").Value = #3/14/2024#
                                             Ctl(Of DateTimePicker)(f, "dtpHasta").Value = #3/16/2024#
                                         End Sub)
        Assert.Equal("1|0|0", filas.Single(Function(x) Not x.StartsWith("Cumpleaños")))
    End Sub

    <Fact>
    Public Sub Filtrar_PorCumpleañosDeDosMeses_SoloLosDiasDelPeriodo()
        ' 20 March to 16 April takes months 3 and 4 but only 320–331 and 401–416: Luis (415)
        ' matches, while Ana (315) is in March but outside those days.
        Dim filas = Filtrar("optCumple", Sub(f)
                                             Ctl(Of DateTimePicker)(f, "dtpDesde").Value = #3/20/2024#
                                             Ctl(Of DateTimePicker)(f, "dtpHasta").Value = #4/16/2024#
                                         End Sub)
        Assert.Equal("2|0|0", filas.Single(Function(x) Not x.StartsWith("Cumpleaños")))
    End Sub

    <Fact>
    Public Sub Consumo_AdmiteLasCifrasDecimalesDeLaConfiguracionRegional()
        ' With two decimals allowed, a second digit after the separator must be accepted.
        Ejecutar("INSERT INTO CONFREGIONAL (Decimales) VALUES (2)")
        Dim f = Principal()
        Assert.ThrowsAny(Of Exception)(Sub() f.Show())
        Dim caja = Ctl(Of TextBox)(f, "txtConsumo")
        ' Uses the current culture's separator so the check holds in any locale; the caret goes to
        ' the end, where the new digit lands.
        caja.Text = "5" & Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & "2"
        caja.SelectionStart = caja.Text.Length
        Dim tecla As New KeyPressEventArgs("3"c)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(caja, {tecla})
        ' The key passes if the handler leaves KeyChar as typed.
        Assert.Equal("3"c, tecla.KeyChar)
    End Sub

    <Fact>
    Public Sub Listado_MarcarUnClienteYCopiarSuCorreo()
        Dim f = Listado()
        Assert.Equal("2", Ctl(Of TextBox)(f, "txtCantidad").Text)
        ' Marks Luis (row 1): one address selected, and copying puts only his address in the box.
        Marcar(f, 1)
        Assert.Equal("1", Ctl(Of TextBox)(f, "txtEmailsSeleccionados").Text)
        Ctl(Of Button)(f, "cmdCopiarEmails").PerformClick()
        Assert.Equal("luis@x.es", Ctl(Of TextBox)(f, "txtSeleccionados").Text)
    End Sub

    <Fact>
    Public Sub Listado_SoloValidos_QuitaLosCorreosNoValidosYLasMarcas()
        Dim f = Listado()
        ' Changed after loading: Ana gets a valid address, Luis one without @.
        Ejecutar("UPDATE ListaPrueba SET Email = 'ana@correo.es' WHERE codigocliente = 1", "UPDATE ListaPrueba SET Email = 'luis en correo.es' WHERE codigocliente = 2")
        Marcar(f, 1)
        Ctl(Of Button)(f, "cmdSoloValidos").PerformClick()
        ' Only Ana remains, with the address now in the table, so the list is read again; the
        ' marks are cleared, leaving 0 selected.
        Assert.Equal("1", Ctl(Of TextBox)(f, "txtCantidad").Text)
        Assert.Equal("ana@correo.es", Ctl(Of DataGridView)(f, "grid_Clientes").Rows(0).Cells("Email").Value)
        Assert.Equal("0", Ctl(Of TextBox)(f, "txtEmailsSeleccionados").Text)
    End Sub

    <Fact>
    Public Sub Enviar_SinCuentaLaPideYEnviaElCorreoAlServidorDado()
        Dim puerto As Integer
        ' Started before the click so the port is known when the account is given.
        Dim recibido = ServidorSmtp(puerto)
        Dim f = Listado()
        Marcar(f, 0)
        Dim fin As Boolean
        ' The timers must be set before cmdEnviarEmail, since that click blocks while the account
        ' and sending forms are open.
        DarCuenta("127.0.0.1:" & puerto, Sub(env)
                                             Ctl(Of TextBox)(env, "txtAsunto").Text = "Ofertas"
                                             Ctl(Of TextBox)(env, "txtMensaje").Text = "Hola"
                                             ' cmdEnviar comes first, then the conditions box is
                                             ' ticked and confirmed; fin records whether the end
                                             ' label showed.
                                             Ctl(Of Button)(env, "cmdEnviar").PerformClick()
                                             Ctl(Of CheckBox)(env, "chkCondiciones").Checked = True
                                             Ctl(Of Button)(env, "cmdConfirmar").PerformClick()
                                             fin = Ctl(Of Label)(env, "lblFin").Visible
                                             env.Close()
                                         End Sub)
        Ctl(Of Button)(f, "cmdEnviarEmail").PerformClick()
        ' Up to 10 seconds for the fake server to reach QUIT.
        Assert.True(recibido.Wait(10000))
        Assert.True(fin)
        ' Sender and login come from the account given, and the only RCPT TO is Ana's, the marked
        ' client.
        Assert.Contains("MAIL FROM:<tienda@x.es>", recibido.Result)
        Assert.Contains("RCPT TO:<ana@x.es>", recibido.Result)
        Assert.Contains("Subject: Ofertas", recibido.Result)
        Assert.Contains("Hola", recibido.Result)
    End Sub

    ' Sin cuenta, frmEnvio la pide antes de abrirse (frmConfigEmail desde frmEnvio no guarda).
    Private Shared Sub DarCuenta(servidor As String, despues As Action(Of Form))
        ' The account form is answered first; only once it is accepted does the next timer wait
        ' for frmEnvio.
        AlAbrir("frmConfigEmail", Sub(cfg)
                                      Ctl(Of TextBox)(cfg, "txtUsuario").Text = "tienda@x.es"
                                      Ctl(Of TextBox)(cfg, "txtContraseña").Text = "clave"
                                      Ctl(Of TextBox)(cfg, "txtServidor").Text = servidor
                                      Ctl(Of Button)(cfg, "cmdAceptar").PerformClick()
                                      AlAbrir("frmEnvio", despues)
                                  End Sub)
    End Sub

    <Fact>
    Public Sub GuardarCuenta_SinFilaLaInsertaConId1()
        Dim f = Listado()
        Marcar(f, 0)
        DarCuenta("127.0.0.1", Sub(env)
                                   ' Button1 is pressed before a new account is typed and saved.
                                   Ctl(Of Button)(env, "Button1").PerformClick()
                                   Ctl(Of TextBox)(env, "txtUsuario").Text = "otra@x.es"
                                   Ctl(Of TextBox)(env, "txtContraseña").Text = "secreta"
                                   Ctl(Of Button)(env, "cmdGuardar").PerformClick()
                                   env.Close()
                               End Sub)
        Ctl(Of Button)(f, "cmdEnviarEmail").PerformClick()
        ' With no row in the table, the save inserts one with Id_Usuario 1.
        Assert.Equal("otra@x.es|secreta|1", Leer("SELECT Email_Usuario & '|' & Contraseña_Usuario & '|' & Id_Usuario FROM Tbl_datos_usuario"))
    End Sub

    <Fact>
    Public Sub ConfigurarCuentaDesdeElMenu_LaGuarda()
        Dim f = Principal()
        ' Invoke returns with frmConfigEmail already among the open forms, so it is filled
        ' directly rather than by a timer.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Button)(f, "Button1"), {EventArgs.Empty})
        Dim cfg = Application.OpenForms.Cast(Of Form)().First(Function(x) x.Name = "frmConfigEmail")
        Ctl(Of TextBox)(cfg, "txtUsuario").Text = "tienda@x.es"
        Ctl(Of TextBox)(cfg, "txtContraseña").Text = "clave"
        Ctl(Of Button)(cfg, "cmdAceptar").PerformClick()
        Assert.Equal("tienda@x.es|clave", Leer("SELECT Email_Usuario & '|' & Contraseña_Usuario FROM Tbl_datos_usuario WHERE Id_Usuario = 1"))
    End Sub

    <Fact>
    Public Sub Enviar_MasDeUnaTanda_ElPrimerEnvioLlevaDiezDestinatarios()
        Dim puerto As Integer
        Dim recibido = ServidorSmtp(puerto)
        Dim f = Listado()
        ' Ten more clients, 3 to 12, make twelve; the grid is reloaded and all are marked.
        For i = 3 To 12
            Ejecutar("INSERT INTO ListaPrueba VALUES (" & i & ", 'C', 'D', 'c" & i & "@x.es', 0, 0)")
        Next
        f.cargarGridClientes()
        Ctl(Of CheckBox)(f, "chkMarcarTodos").Checked = True
        Dim cuenta As String = Nothing
        DarCuenta("127.0.0.1:" & puerto, Sub(env)
                                             Ctl(Of TextBox)(env, "txtAsunto").Text = "Ofertas"
                                             Ctl(Of TextBox)(env, "txtMensaje").Text = "Hola"
                                             Ctl(Of Button)(env, "cmdEnviar").PerformClick()
                                             Ctl(Of CheckBox)(env, "chkCondiciones").Checked = True
                                             Ctl(Of Button)(env, "cmdConfirmar").PerformClick()
                                             ' Mientras la primera tanda se envía, el usuario vuelve a pulsar confirmar.
                                             Ctl(Of Button)(env, "cmdConfirmar").PerformClick()
                                             ' Read right after the second confirm; the counter
                                             ' shows 10 of 12.
                                             cuenta = Ctl(Of Label)(env, "lblCuentaEnvios").Text
                                             ' Waits for the first batch to reach the server
                                             ' before the form closes.
                                             recibido.Wait(10000)
                                             env.Close()
                                         End Sub)
        Ctl(Of Button)(f, "cmdEnviarEmail").PerformClick()
        Assert.Equal("10 de 12", cuenta)
        ' The server keeps one connection only, so it counts the RCPT TO lines of the first batch:
        ' ten.
        Assert.Equal(10, recibido.Result.Split(CChar(vbLf)).Count(Function(l) l.StartsWith("RCPT TO:")))
    End Sub
End Class
